' Builds, for the check chosen by bytCons, the SQL of a consistency report over payment, stock,
' planning and contract tables, and returns that SQL text in ResultadoExecucao.Mensagem instead of
' the rows. Simple checks return their SELECT as is. Most first fill the session temp table #temp,
' through SELECT INTO, CREATE TABLE plus INSERT loops over recordsets, or SQL built by other
' classes, and then return a read of #temp, which only works where that #temp is still visible. A
' leftover #temp is dropped first. Check 46 updates AdiantamentoContrato and checks 62 and 63 run
' generation or deletion routines, so those codes change data.
Option Strict Off
Option Explicit On

Partial Public Class GerPlanejamentoObra

    ''' <summary>
    ''' bytCons picks the check, from 0 to 66, with 28 and 45 sharing one branch. Only checks 0 to 4
    ''' honour blnLimparGrid, returning an empty query instead. strObrasSel is an empresa/obra list
    ''' passed either to GerObras.MontaWhereMultEmpresa or, with quotes doubled, to Fn_ListEmpObr
    ''' with ',' as separator; in most checks a blank list means no obra filter. intAbertos reaches
    ''' only check 7, and the period strings reach only checks 39 and 52. Option Strict Off lets
    ''' recordset field values be concatenated and passed to typed parameters without casts.
    ''' </summary>
    Public Function SelecionarDados(strObrasSel As String, bytCons As Byte, blnLimparGrid As Boolean, intAbertos As Integer, strPeriodoInicio As String, strPeriodoTermino As String) As Talledex.UAU.Comp.ResultadoExecucao

        Dim lngQtdeReg As Long
        ' Returned by every exit. The early returns of checks 39, 57, 58 and 62 carry their own
        ' Mensagem and Sucesso; the normal path sets both at the end of the method.
        Dim objRetorno As New Talledex.UAU.Comp.ResultadoExecucao
        ' rstTemp drives the row-by-row loops of checks 5, 54, 55, 57, 58, 60 and 61; rstProcessos
        ' is used only by check 61.
        Dim rstTemp As UAUADODB.Recordset, rstProcessos As UAUADODB.Recordset
        Dim strSQL As String = "", strSqlInsert As String = "", strWhere As String = ""
        ' Used only by check 5: the contract's readjusted balance and the advance balance still to
        ' be linked, compared for each contract.
        Dim dblSaldoCont As Double, dblSaldoAdiant As Double
        ' Holds the difference rows returned for one contract and process in check 54.
        Dim rstDiferencas As UAUADODB.Recordset
        ' These helpers are built on every call although each serves only some checks:
        ' objValidacoes in 32 and 65, objValidacoesProcesso in 54, objGerObras for the
        ' MontaWhereMultEmpresa filters and objContratoMedicao in 5.
        Dim objValidacoes As New ValidacoesContrato, objValidacoesProcesso As New GerValidacoesProcessoPagamento, objGerObras As New Comp.GerObras, objContratoMedicao As New MedicaoContrato
        ' Created only inside the checks that need them: GerProcessoPagamento in 61 and
        ' GerPlanejamento in 7, 64 and 66.
        Dim objGerProcPG As Talledex.UAU.Comp.GerProcessoPagamento, objGeracaoPlanObra As Talledex.UAU.Comp.GerPlanejamento
        ' Set to 0.05 just below. Check 2 uses it negated as the margin a difference must fall
        ' under, and checks 28 and 45 pass it on to
        ' RetornarConsultaDiferencaItensProcessoXVinculos.
        Dim diferencajoinespecial As Double

        ' Every statement of one call, including the creation and filling of #temp, goes through
        ' this one instance.
        Dim objDal As New Talledex.UAU.DAL.SqlClientEntity()
        ' Without this drop, SELECT INTO #temp and CREATE TABLE #temp fail with an object-exists
        ' error whenever a #temp from an earlier run is still visible. OBJECT_ID on tempdb..#temp
        ' with type N'U' finds the local temp table of the current session.
        objDal.ExecuteSql("IF OBJECT_ID(N'tempdb..#temp', N'U') IS NOT NULL begin drop table #temp end")
        'deletar as tabelas temporárias criadas se o usuário clicar para selecionar novamente os dados
        diferencajoinespecial = 0.05

        ' Each branch leaves in strSQL the query to return. A bytCons with no branch, such as 67,
        ' leaves strSQL empty, so Mensagem is empty while Sucesso is still True. Checks 62 and 63
        ' also end with an empty Mensagem.
        Select Case bytCons

            ' Lists process items that have no ItemProcSI link, limited to processes of the types
            ' kept below.
            Case 0 '' Itens de Processo não vinculados a Insumos

                '' Verificando se vai dar um select vazio ("1=2") ou cheio ("1=1")
                If blnLimparGrid = True Then
                    ' WHERE 1 = 2 is never true, so this returns the Itens_Proc column set with no
                    ' rows. Checks 0 to 4 use it to hand back an empty grid when blnLimparGrid is
                    ' True.
                    strSQL = "SELECT * FROM Itens_Proc WHERE 1 = 2"
                Else 'Caso contrario a consulta será executada para mostrar os itens com diferencas
                    ' The LEFT OUTER JOIN on empresa, obra, process and insumo keeps every item;
                    ' the WHERE added further down keeps only the items that found no ItemProcSI
                    ' row. Descricao takes the InsumosGeral description and falls back to the
                    ' Composicoes one, because the item code may match either table. DISTINCT
                    ' collapses rows that those joins repeat.
                    strSQL = "SELECT * FROM (" &
                             "SELECT DISTINCT Empresa_item, ObraProc_item, NumProc_item, " &
                             "CodInsProc_item, Data_proc, COALESCE(Descr_ins, Descr_comp) as Descricao FROM Itens_Proc " &
                             "LEFT OUTER JOIN ItemProcSI ON Itens_Proc.Empresa_item = ItemProcSI.Empresa_itsi AND " &
                             "Itens_Proc.NumProc_Item = ItemProcSI.NumProc_itsi AND " &
                             "Itens_Proc.ObraProc_Item = ItemProcSI.Obra_itsi AND " &
                             "Itens_Proc.CodInsProc_Item = ItemProcSI.InsumoProc_itsi "

                    ' The process set is Dados_Proc united with ContasPagas, without types 3, 4
                    ' and 16 (Processo Vinculado, Processo Transporte and Retenção Contratual in
                    ' the labels of check 43). UNION removes duplicates, so a process present in
                    ' both tables joins once and does not double its items.
                    strSQL = strSQL & "INNER JOIN (" &
                             "SELECT DISTINCT Empresa_proc, Obra_proc, Num_proc, Data_proc FROM " &
                             "Dados_Proc WHERE TipoDoc_proc <> 3 AND TipoDoc_proc <> 4 AND TipoDoc_proc <> 16 UNION " &
                             "SELECT DISTINCT Empresa_pag, ObraProc_pag, NumProc_pag, " &
                             "DataProc_pag FROM ContasPagas WHERE TipoProc_pag <> 3 AND TipoProc_pag <> 4 AND TipoProc_pag <> 16) as " &
                             "Processos ON Empresa_item = Empresa_proc AND ObraProc_item = Obra_proc AND NumProc_item = Num_proc " &
                             "LEFT JOIN InsumosGeral ON Cod_ins = CodInsProc_item " &
                             "LEFT JOIN Composicoes ON Cod_comp = CodInsProc_item "
                    ' ItemProcSI.Empresa_itsi Is Null is the anti-join test. It sits inside the
                    ' derived table, and the outer query only orders by empresa, obra and process.
                    strSQL = strSQL & "WHERE ItemProcSI.Empresa_itsi Is Null) as Itens_Proc ORDER BY Empresa_item, " &
                             "ObraProc_item, NumProc_item"
                End If

            ' Check 1 compares the open balance of each ContratoPL key with the pending SiPend
            ' value of the same key.
            Case 1 '' Itens de Planejamento que ainda constam na tabela ContratoPL como saldo maior do que o que há em SiPend
                '' Havendo uma diferença significa que a Compra deste item de Planejamento não foi totalmente analisado e que haverá 
                '' Itens de Contrato para ele, então o sistema irá pontuar este item como ainda não analisado

                '' Verificando se vai dar um select vazio ("1=2") ou cheio ("1=1")
                If blnLimparGrid = True Then
                    strSQL = "SELECT * FROM Itens_Proc WHERE 1 = 2"
                Else
                    ' Saldo is linked minus approved value, summed for each ContratoPL key
                    ' (empresa, obra, insumo, service, item, product, contract). SaldoSiPend is
                    ' the SiPend price total of the same key, counting only rows whose InsumoMes
                    ' entry for the planning month has TPagto_insm = 1. COALESCE turns a key with
                    ' no such rows into 0.
                    strSQL = " SELECT * FROM (" _
                           & " SELECT Empresa_ContPL, Obra_ContPL, Ins_ContPL, Serv_ContPL, Item_ContPL, " _
                           & "Produto_ContPL, Contrato_ContPL, SUM(ValorVinc_ContPL - ValorAprov_ContPL) As Saldo, " _
                           & "COALESCE(( SELECT SUM(Preco_si) FROM SiPend " _
                           & "INNER JOIN InsumoMes ON Empresa_si = Empresa_insm AND Obra_si = Obra_insm AND PLMes_si = Mes_insm AND " _
                           & "Ins_si = CodIns_insm WHERE Empresa_si = Empresa_ContPl AND Obra_si = Obra_ContPL AND Ins_si = " _
                           & "Ins_ContPL AND Comp_si = Serv_ContPL AND Contrato_si = Contrato_ContPL AND Prod_si = Produto_ContPL  AND Item_si = " _
                           & "Item_ContPL AND TPagto_insm = 1 GROUP BY Empresa_si, Obra_si, Ins_si, Comp_si, Contrato_si, Prod_si ),0) As SaldoSiPend FROM " _
                           & "ContratoPl GROUP BY Empresa_ContPL, Obra_ContPL, Ins_ContPL, Serv_ContPL, Item_ContPL, Produto_ContPL, Contrato_ContPL"

                    ' Keeps keys whose contract balance exceeds the pending SI total. For example,
                    ' Saldo 500 against SaldoSiPend 300 is listed, and so is Saldo 300 with no
                    ' SiPend rows (0). Saldo 300 against 300 is not.
                    strSQL = strSQL & " ) AS ContratoPlan WHERE Saldo > SaldoSiPend"

                    ' Wraps the query once more in a derived table named Tabela; the columns and
                    ' rows do not change.
                    strSQL = "SELECT * FROM ( " & strSQL & " )AS Tabela"
                End If

            ' Check 2 flags requisition items whose stock-issue value for a planning month exceeds
            ' the value of the SI links of the same process, insumo and month.
            Case 2  ''Débito de Estoque por maior quantidade e valor em processos de Pagamento

                '' Verificando se vai dar um select vazio ("1=2") ou cheio ("1=1")
                If blnLimparGrid = True Then
                    strSQL = "SELECT * FROM Itens_Proc WHERE 1 = 2"
                Else

                    ' Inner rows are grouped by requisition, process, insumo, purchase order and
                    ' planning month. Each holds the requested quantity and value (Qtde_ireq ×
                    ' ValPreco_ireq) against the summed ItemProcSI quantity and value of that
                    ' month. AlmoxCentral is the empresa of the first TransfAlmoxCentral row for
                    ' the process, or 0 when there is none. G1G2_Ins is 1 when any SI of the
                    ' process points to an insumo with G1G2_ins = 1, and 2 otherwise. The FROM
                    ' joins stock issues with ControlaEst_sai = 1 to the process items they belong
                    ' to.
                    strSQL = " SELECT Empresa_req, Obra_req, Processo, Insumo, OrdemCompra, MesPl_ItemRequisicao, " _
                              & " MesPl_ItemProcSi, Qtde_Ireq, TotalPl_itensReq, Qtde_itsi, SUM(TotalPl_ItemProcSi) AS TotalPl_ItemProcSi, " _
                              & "QtdeDiff, " _
                              & " (SUM(TotalPl_ItemProcSi) - TotalPl_itensReq) as TotalDiff, EmpTabela, ObraTabela, ProcTabela, DataProcTabela," _
                              & " TipoProcTabela, AlmoxCentral, G1G2_ins " _
                              & " FROM (" _
                              & "       SELECT Empresa_req, Obra_req, NumProc_ireq AS Processo, Ins_ireq AS Insumo, NumOC_ireq AS OrdemCompra, " _
                              & "MesPL_ireq AS MesPL_ItemRequisicao, PlMes_itsi AS MesPl_ItemProcSi, SUM(Qtde_ireq) Qtde_Ireq, " _
                              & "SUM(Qtde_ireq * ValPreco_ireq) AS TotalPL_itensReq, SUM(TabItemProcSi.qtde_itsi) AS Qtde_ItSI, " _
                              & "CAST(COALESCE(TabItemProcSi.TotalPl_ItemProcSi,0) AS NUMERIC(18,2)) AS TotalPl_ItemProcSi, " _
                              & "SUM(Qtde_ireq) - SUM(TabItemProcSi.qtde_itsi) AS QtdeDiff, " _
                              & "COALESCE(TabItemProcSi.TotalPl_ItemProcSi,0) - SUM(Qtde_ireq * ValPreco_ireq)  AS TotalDiff, " _
                              & "       COALESCE((SELECT TOP 1 Empresa_ItemAlmC " _
                              & "                   FROM TransfAlmoxCentral " _
                              & "                  WHERE Empresa_ItemAlmC    = Empresa_req " _
                              & "                   AND ObraProc_ItemAlmC   = Obra_req " _
                              & "                   AND NumProc_ItemAlmC    = NumProc_ireq),0) AS AlmoxCentral, "
                    ''G1G2
                    strSQL = strSQL & " COALESCE((SELECT G1G2_ins" _
                                    & "                      FROM ItemProcSI " _
                                    & "                         INNER JOIN Insumos " _
                                    & "                            ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi " _
                                    & "                            AND Insumos.Obra_ins = ItemProcSI.Obra_itsi " _
                                    & "                            AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi  " _
                                    & "                      WHERE Empresa_itsi = Empresa_req" _
                                    & "                          AND Obra_itsi = Obra_req" _
                                    & "                          AND NumProc_itsi =  NumProc_ireq " _
                                    & "                          AND G1G2_ins = 1 " _
                                    & "                       GROUP BY G1G2_ins),2) AS G1G2_Ins "

                    ''FROM
                    strSQL = strSQL & " FROM Requisicoes" _
                           & "                INNER JOIN ItensRequisicoes" _
                           & "                   ON Requisicoes.Empresa_req = ItensRequisicoes.Empresa_ireq AND Requisicoes.NumRequisicao_req = ItensRequisicoes.NumRequisicao_ireq" _
                           & "                INNER JOIN Saida" _
                           & "                   ON Empresa_sai = Empresa_ireq AND NumRequisicao_sai = NumRequisicao_ireq AND NumSai_sai = NumEst_ireq AND NumProc_sai = NumProc_ireq AND Obra_sai = Obra_req" _
                           & "                   AND Ins_sai = Ins_ireq AND NumSai_sai = Numest_ireq AND ControlaEst_sai = 1" _
                           & "                INNER JOIN Itens_Proc" _
                           & "                   ON Empresa_item = Empresa_sai AND ObraProc_item = Obra_sai AND NumProc_item = NumProc_sai AND CodInsProc_item = Ins_sai" _
                           & "                LEFT JOIN ( " _
                           & "/*Relacionando os itens do processo com os FEstoque. Se existe no item do processo o mesmo deve existir em FEstoque*/" _
                           & "                            SELECT Empresa_est,NumProc_est,Obra_est,Ins_est,Numcot_est" _
                           & "                            FROM FEstoque" _
                           & "                            WHERE ControlaEst_est = 1" _
                           & "                            GROUP BY Empresa_est,NumProc_est,Obra_est,Ins_est,Numcot_est" _
                           & "                            ) TabFEstoque" _
                           & "                   ON Empresa_est = empresa_item AND NumProc_est = Numproc_item AND Obra_est = Obraproc_item AND Ins_est = CodInsProc_item AND Numcot_est = Numcotproc_item" _
                           & "                INNER JOIN ( " _
                           & "/*Processos a pagar e pago*/" _
                           & "                            SELECT Empresa_proc AS EmpresaProc,Obra_Proc as ObraProc, Num_Proc As ProcessoProc, Data_Proc as DataProc, TipoDoc_Proc as TipoProc" _
                           & "                            FROM DADOS_PROC" _
                           & "                            WHERE TipoDoc_Proc NOT IN (6, 7, 3, 4, 16, 29) AND COALESCE(CodMed_Proc, 0) = 0" _
                           & "                            GROUP BY Empresa_proc,Obra_Proc, Num_Proc, Data_Proc, TipoDoc_Proc "
                    ' Completes TabProcPgto with ContasPagas rows. Both halves drop types 6, 7, 3,
                    ' 4, 16 and 29 and any process with a measurement code, so only the remaining
                    ' processes take part. TabItemProcSi sums ItemProcSI per process, insumo and
                    ' planning month and is joined on the requisition's month, so links of other
                    ' months do not count. A month with no link keeps a Null SI total, which the
                    ' select list turns into 0.
                    strSQL = strSQL _
                           & "                            UNION " _
                           & "                            SELECT Empresa_pag AS EmpresaProc,ObraProc_Pag as ObraProc, NumProc_pag As ProcessoProc, DataProc_Pag as DataProc, TipoProc_pag as TipoProc" _
                           & "                            FROM ContasPagas" _
                           & "                  WHERE TipoProc_pag NOT IN (6, 7, 3, 4, 16, 29) AND COALESCE(CodMed_pag, 0) = 0" _
                           & "                            GROUP BY Empresa_pag,ObraProc_Pag, NumProc_pag, DataProc_Pag, TipoProc_pag" _
                           & "                            ) TabProcPgto" _
                           & "                   ON Empresa_item =  TabProcPgto.EmpresaProc AND ObraProc_item = TabProcPgto.ObraProc AND NumProc_item =  TabProcPgto.ProcessoProc" _
                           & "                LEFT JOIN ( " _
                           & "/*Buscando o total doa vinculos, mês*/" _
                           & "                            SELECT Empresa_itsi,Obra_itsi,NumProc_itsi,InsumoProc_itsi, Plmes_itsi," _
                           & "                                   SUM(qtde_itsi) AS Qtde_Itsi, (CAST(SUM(Qtde_itsi * Preco_itsi) AS NUMERIC(18,2))) AS TotalPl_ItemProcSi" _
                           & "                            FROM ItemProcSI" _
                           & "                            GROUP BY Empresa_itsi,Obra_itsi,NumProc_itsi,InsumoProc_itsi, Plmes_itsi" _
                           & "                            ) TabItemProcSi" _
                           & "                   ON TabItemProcSi.Empresa_itsi= Saida.Empresa_sai AND TabItemProcSi.Obra_itsi = Saida.Obra_sai AND TabItemProcSi.NumProc_itsi = Saida.NumProc_sai" _
                           & " AND TabItemProcSi.InsumoProc_itsi = Saida.Ins_sai AND TabItemProcSi.Plmes_itsi = ItensRequisicoes.MesPL_ireq "

                    ' The obra filter applies to the Requisicoes columns. With a blank list
                    ' strWhere stays empty and every obra is read.
                    If Trim(strObrasSel) <> "" Then
                        strWhere = " WHERE " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Requisicoes.Empresa_req", "Requisicoes.Obra_req")
                    End If

                    ' ItensRequisicoes.Empresa_ireq is grouped so that the correlated HAVING
                    ' subquery may use it. That subquery recomputes, at two decimals, the
                    ' requisition value of the same process, insumo and month, and keeps groups
                    ' where it exceeds the largest SI total. The outer query then joins
                    ' TabelaJoin, which holds all processes of any type, to get the process date
                    ' and type, regroups, and compares the total difference with the threshold
                    ' built next.
                    strSQL = strSQL & strWhere &
                             " GROUP BY Empresa_req, Obra_req, NumProc_ireq, Ins_ireq, NumOC_ireq, MesPL_ireq, tabItemProcSi.PLMes_itsi, ItensRequisicoes.Empresa_ireq,TabItemProcSi.TotalPl_ItemProcSi " _
                             & "                HAVING ( " _
                             & "/*Filtrando somente os registros na qual o total aplicado do Mês está maior que o total dos vinculos para o mesmo mês do processo é verificado o total com duas casas decimais 'NUMERIC(18,2))'*/ " _
                             & "                         SELECT CAST(SUM(Qtde_ireq * ValPreco_ireq) AS NUMERIC(18,2))" _
                             & "                         FROM ItensRequisicoes AS IR" _
                             & "                         WHERE ItensRequisicoes.Empresa_ireq = Requisicoes.Empresa_req AND ItensRequisicoes.NumProc_ireq = IR.NumProc_ireq AND ItensRequisicoes.Ins_ireq = IR.Ins_ireq AND ItensRequisicoes.MesPL_ireq = IR.MesPL_ireq) > CAST(MAX(COALESCE(TabItemProcSi.TotalPl_ItemProcSi,0)) AS NUMERIC(18,2)" _
                             & "                         )" _
                             & "    ) Tabela" _
                             & "   INNER JOIN (" _
                             & "        SELECT *" _
                             & "           FROM (" _
                             & "              SELECT Empresa_proc AS EmpTabela, Obra_proc AS ObraTabela, Num_proc AS ProcTabela, Data_proc AS DataProcTabela, TipoDoc_proc AS " _
                             & "TipoProcTabela" _
                             & "                 FROM Dados_Proc" _
                             & "                 GROUP BY Empresa_proc, Obra_proc, Num_proc, Data_proc, TipoDoc_proc" _
                             & "              UNION" _
                             & "              SELECT Empresa_pag AS EmpTabela, ObraProc_pag AS ObraTabela, NumProc_pag AS ProcTabela, DataProc_pag AS DataProcTabela, TipoProc_pag AS TipoProcTabela " _
                             & "                 FROM ContasPagas" _
                             & "                 GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, DataProc_pag, TipoProc_pag" _
                             & "           ) Tabela" _
                             & "   ) TabelaJoin" _
                             & "      ON Empresa_req = EmpTabela" _
                             & "      AND Obra_req = ObraTabela" _
                             & "      AND Processo = ProcTabela" _
                             & "/*Retornando somente os registros que possui a diferença negativa. Diferença negativa significa que a aplicação no mês é maior que o total do custo do processo para o mês.*/" _
                             & " GROUP BY Empresa_req, Obra_req, Processo, Insumo, OrdemCompra, MesPl_ItemRequisicao, MesPl_ItemProcSi, Qtde_Ireq, TotalPl_itensReq, Qtde_itsi, QtdeDiff, EmpTabela, ObraTabela, ProcTabela, DataProcTabela, TipoProcTabela, AlmoxCentral, G1G2_ins " _
                             & " HAVING CAST(COALESCE((SUM(TotalPl_ItemProcSi) - TotalPl_itensReq),0) AS NUMERIC(18,2)) "

                    ' Threshold by case. When AlmoxCentral is 0 and G1G2_Ins is 2, process types
                    ' 10 and 13 get -0.05 and other types get 0. When AlmoxCentral is 0 and
                    ' G1G2_Ins is 1, the threshold is -0.05. A nonzero AlmoxCentral gives 0. A
                    ' difference of -0.03 is therefore listed where the threshold is 0 but not
                    ' where it is -0.05. Str always writes a period as the decimal separator,
                    ' giving -.05 whatever the regional setting.
                    strSQL = strSQL & " < CASE AlmoxCentral" _
                                & "               WHEN 0" _
                                & "                   THEN CASE G1G2_INS" _
                                & "                         WHEN 2" _
                                & "                            THEN CASE TipoProcTabela" _
                                & "                                  WHEN 10 THEN " & Str(diferencajoinespecial * -1) _
                                & "                                 WHEN 13 THEN " & Str(diferencajoinespecial * -1) _
                                & "                                 ELSE 0" _
                                & "                               END" _
                                & "                         ELSE " & Str(diferencajoinespecial * -1) _
                                & "                     END" _
                                & "                ELSE 0" _
                                & "             END "


                    ' The whole query is materialised into #temp; SELECT INTO creates the table
                    ' from the query's column names and types.
                    strSQL = "SELECT * INTO #temp FROM ( " & strSQL & " )AS Tabela"
                    objDal.ExecuteSql(strSQL)

                    ' The caller receives this read of #temp, not the query that filled it.
                    strSQL = "SELECT * FROM #temp" _
                             & " /*Ordenando por Empresa, Obra, Processo e Insumo*/ " _
                             & " ORDER BY Empresa_req, Obra_req, Processo, Insumo "

                End If


            ' Check 3 compares, for each requisition process and insumo, the requested value with
            ' the value of the controlled stock issues tied to those requisition lines.
            Case 3  ''Crédito de Estoque por maior quantidade e valor que os Processos de Pagamento

                '' Verificando se vai dar um select vazio ("1=2") ou cheio ("1=1")
                If blnLimparGrid = True Then
                    strSQL = "SELECT * FROM Itens_Proc WHERE 1 = 2"
                Else

                    ' Issues are summed per issue key, but only for issue keys that also have a
                    ' FEstoque row with ControlaEst_Est = 1. Requisition lines join them on
                    ' empresa, requisition, process, insumo and issue number. Diff is requested
                    ' minus issued value. When a group has no matching issue, Sum(TotSai) is Null
                    ' and the <> test is unknown, so that group is not listed.
                    strSQL = " SELECT Empresa_ireq, Obra_sai, NumProc_ireq, Ins_ireq, " _
                             & "   SUM(Qtde_ireq) QtdeRec, " _
                             & "   SUM(Qtde_ireq * ValPreco_ireq) TotReq, " _
                             & "   SUM(QtdeSai) QtdeSai, " _
                             & "   SUM(TotSai) TotSai, " _
                             & "   (SUM(Qtde_ireq * ValPreco_ireq) - SUM(TotSai)) Diff " _
                             & " FROM ItensRequisicoes " _
                             & " LEFT JOIN ( " _
                             & "   SELECT Empresa_sai, NumProc_sai, NumSai_sai, Obra_sai, NumCot_sai, Ins_sai, NumOC_sai, NumRequisicao_Sai, " _
                             & "   SUM(Qtde_sai) QtdeSai, SUM(Qtde_sai * ValPrecoUnit_sai) TotSai " _
                             & "   FROM SAIDA " _
                             & "   INNER JOIN ( " _
                             & "      SELECT Empresa_est, NumProc_Est, Obra_Est, NumCot_Est, Ins_Est, NumOC_Est " _
                             & "      FROM Festoque " _
                             & "      WHERE ControlaEst_Est = 1 " _
                             & "      GROUP BY Empresa_est, NumProc_Est, Obra_Est, NumCot_Est, Ins_Est, NumOC_Est " _
                             & "   ) AS TAB ON " _
                             & "      Empresa_est = Empresa_sai AND NumProc_Est = NumProc_sai AND Obra_Est = Obra_sai AND NumCot_Est = NumCot_sai AND " _
                             & "      Ins_Est = Ins_sai AND NumOC_Est = NumOC_sai " _
                             & "   GROUP BY Empresa_sai, NumProc_sai, DataCad_sai,NumSai_sai, Obra_sai, NumCot_sai, Ins_sai, NumOC_sai, NumRequisicao_Sai " _
                             & " ) SAIDA ON Empresa_ireq = Empresa_sai AND NumRequisicao_ireq = NumRequisicao_Sai AND NumProc_ireq = NumProc_sai " _
                             & " AND Ins_ireq = Ins_sai AND NumEst_ireq = NumSai_sai " _
                             & " GROUP BY Empresa_ireq, Obra_sai, NumProc_ireq, Ins_ireq " _
                             & " HAVING Sum(Qtde_ireq * ValPreco_ireq) <> Sum(TotSai) " _
                             & " ORDER BY Empresa_ireq, Obra_sai, NumProc_ireq "


                End If

            ' Check 4 lists obra cash advances where the total of the process items linked to the
            ' advance is larger than the advanced amount.
            Case 4 ''Lista os adiantamentos de Caixa de Obra que possuem a soma dos valores das parcelas maior do que o montante adiantado

                '' Verificando se vai dar um select vazio ("1=2") ou cheio ("1=1")
                If blnLimparGrid = True Then
                    strSQL = "SELECT * FROM Itens_Proc WHERE 1 = 2"

                Else
                    ' Total is the advance's own Qtde_cx × Preco_cx; ValorTotal sums the item
                    ' totals (quantity × unit value, 0 when the process has no items) of the
                    ' CaixaProc rows that point to this advance through NumCxAdiant_CxProc. For
                    ' example, an advance of 1 × 1000 with linked items worth 1200 is listed,
                    ' while items worth 900 are not. The result goes straight into #temp.
                    strSQL = "SELECT num_cx, total, valortotal INTO #temp FROM " _
                             & "(SELECT Num_cx, Qtde_cx * Preco_cx AS Total, SUM(Total) AS ValorTotal FROM CaixaObra " _
                             & " INNER JOIN ( " _
                             & "             SELECT DISTINCT NumProc_CxProc, NumCxAdiant_CxProc, Origem_CxProc, CodObr_Cx, COALESCE(QtdeProc_Item * ValUnitProc_Item,0) AS Total " _
                             & "             FROM CaixaProc INNER JOIN CaixaObra" _
                             & "                ON Num_cx = NumCx_CxProc LEFT JOIN Itens_Proc" _
                             & "                ON Empresa_Cx = Empresa_Item AND CodObr_Cx = ObraProc_Item" _
                             & "                AND NumProc_CxProc = NumProc_Item" _
                             & "             WHERE NumCxAdiant_CxProc IS NOT NULL" _
                             & "          ) AS TAB ON NumCxAdiant_CxProc = CaixaObra.Num_cx " _
                             & " GROUP BY Num_cx, Qtde_cx, Preco_cx) AS TABELA " _
                             & " WHERE Total < ValorTotal"
                    ' Runs the SELECT INTO, so #temp exists before the read that is returned
                    ' below.
                    objDal.ExecuteSql(strSQL)

                    strSQL = "SELECT * FROM #temp"

                End If

            ' Check 5 compares a computed balance per contract, so #temp is created explicitly and
            ' filled row by row from VB values.
            Case 5 ''Lista os adiantamentos indicativos de contrato com saldo superior ao saldo do contrato.

                ' The obra and objeto columns use COLLATE database_default so that comparisons and
                ' joins with database columns do not raise a collation conflict when tempdb uses
                ' another collation. Both balances keep two decimals.
                strSqlInsert = "CREATE TABLE #temp( empresa_ad SmallInt NOT NULL , obra_ad VarChar(5) COLLATE database_default NOT NULL, contrato_ad Int NOT NULL, objeto_ad VarChar(200) COLLATE database_default NOT NULL, saldocont_ad Numeric(18, 2), saldoad_ad Numeric(18, 2))"

                objDal.ExecuteSql(strSqlInsert)

                ' Candidates are contracts that have at least one AdiantamentoContrato row and at
                ' least one ContratoPL row.
                strSQL = "SELECT Empresa_cont, Obra_cont, Cod_cont, Objeto_cont " _
                         & "FROM Contratos " _
                         & "WHERE EXISTS( SELECT Empresa_adcont FROM AdiantamentoContrato " _
                         & "WHERE Empresa_adcont = Empresa_cont " _
                         & "AND Obra_adcont = Obra_cont AND Contrato_adcont = Cod_cont) " _
                         & "AND EXISTS( SELECT Empresa_contpl FROM ContratoPL WHERE Empresa_contpl = Empresa_cont " _
                         & "AND Obra_contpl = Obra_cont AND CodCont_contpl = Cod_cont)"

                ' Loads the candidates into a recordset; each one needs the VB calculations below.
                rstTemp = objDal.LoadSqlRecordset(strSQL)

                Do While Not rstTemp.EOF
                    ' CalculaSaldoReajustado returns the contract's readjusted balance for the
                    ' contract code, obra and empresa. The value is formatted with two decimals
                    ' and converted back with MetodosGerais.Dbl before it is compared.
                    dblSaldoCont = Talledex.UAU.Comp.MetodosGerais.Dbl(Format(objContratoMedicao.CalculaSaldoReajustado(rstTemp.Fields("Cod_cont").Value, rstTemp.Fields("Obra_cont").Value, True, False, "#itenscontmnt", rstTemp.Fields("Empresa_cont").Value, False, 0), "###, ###, ##0.00"))

                    ' Balance of advances still to be linked for the same empresa, obra and
                    ' contract.
                    dblSaldoAdiant = RetornarSaldoAVincularAdiantamento(rstTemp.Fields("Empresa_cont").Value, rstTemp.Fields("Obra_cont").Value, rstTemp.Fields("Cod_cont").Value)

                    ' A contract is recorded only when its remaining balance is below the advance
                    ' balance. For example, saldo 1500.00 against advances 2000.00 is inserted;
                    ' 2000.00 against 1500.00 is skipped.
                    If dblSaldoCont < dblSaldoAdiant Then
                        ' Numbers are written with Str so the decimal separator is always a
                        ' period. Appending "" gives Replace a string even when Objeto_cont is
                        ' Null, and doubled single quotes keep the text inside its SQL literal.
                        strSQL = "INSERT INTO #temp(empresa_ad, obra_ad, contrato_ad, objeto_ad, saldocont_ad, saldoad_ad)" _
                                 & " VALUES(" & rstTemp.Fields("Empresa_cont").Value & ",'" & rstTemp.Fields("Obra_cont").Value _
                                 & "'" & "," & rstTemp.Fields("Cod_cont").Value & ",'" & Replace(rstTemp.Fields("Objeto_cont").Value & "", "'", "''") & "'" _
                                 & "," & Str(dblSaldoCont) & "," & Str(dblSaldoAdiant) & ")"
                        objDal.ExecuteSql(strSQL)
                    End If

                    ' Without MoveNext the loop never reaches EOF.
                    rstTemp.MoveNext()
                Loop

                strSQL = "SELECT * FROM #temp"

            ' Check 6 lists service-planning rows with zero planned quantity that still have
            ' pending SIs.
            Case 6 ''Itens de Planejamento com Qtde = 0 e com SIs Pendentes

                ' Total sums Qdade_si of SiPend rows with the same empresa, obra, month, item,
                ' service, contract and product, defaulting to 0. Rows with Serv_pls '-1' are
                ' skipped. A row with Qdade_pls 0 and pending quantities 3 and 2 (Total 5) is
                ' kept.
                strSQL = "SELECT * INTO #temp FROM ( " _
                         & "SELECT Empresa_pls, Obra_pls, Item_pls, Contrato_pls, Prod_pls, Serv_pls, Mes_pls, Qdade_pls, " _
                         & "COALESCE(( SELECT SUM(Qdade_si) as Total FROM SiPend WHERE Empresa_si = Empresa_pls AND Obra_si = Obra_pls AND " _
                         & "PlMes_si = Mes_pls AND Item_si = Item_pls AND Comp_si = Serv_pls AND Contrato_si = Contrato_pls " _
                         & "AND Prod_si = Prod_pls ),0) AS Total FROM PlanServ WHERE Qdade_pls = 0 AND Serv_pls <> '-1') as Tab WHERE Total > 0"
                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 7 takes the SQL from GerPlanejamento and expects it to leave its rows in
            ' #temp.
            Case 7 ''Planejamento com Custo Menor que a SI Aprovada

                objGeracaoPlanObra = New Talledex.UAU.Comp.GerPlanejamento
                ' The only check that passes strObrasSel and intAbertos to the builder; check 66
                ' calls the same builder with an empty list and 0.
                objDal.ExecuteSql(objGeracaoPlanObra.MontarConsultaCustoMenorQueSIAprovada(strObrasSel, intAbertos, True))

                strSQL = "SELECT * FROM #temp"

            ' Check 8 lists order items whose SI order quantity exceeds the quoted quantity.
            Case 8 ''Pedidos com Pendência de Qtde

                '' Montando a string que cria a tabela temporária
                strSqlInsert = "SELECT Empresa_temp, Obra_temp, NumPEdido_temp, " _
                               & "Insumo_temp, ItemPed_temp, QtdeCot_temp, Total "
                ' Total sums Qtde_pedsi of the ItemPedSI rows matching each quotation item on
                ' empresa, obra, order, order item and insumo. Only orders in stage below 5, not
                ' excluded, and dated from a minimum year on DtPedido_ped take part. Grouping
                ' keeps QtdeCot_temp per item so it can be compared outside.
                strSqlInsert = strSqlInsert & " INTO #temp FROM ( " _
                               & "   SELECT Empresa_temp, Obra_temp, NumPEdido_temp, " _
                               & "Insumo_temp, ItemPed_temp, QtdeCot_temp, " _
                               & "   SUM(Qtde_pedsi) as Total" _
                               & " FROM ItensCot_temp" _
                               & " INNER JOIN ItemPedSI " _
                               & "   ON Empresa_temp = Empresa_pedsi " _
                               & "   AND Obra_temp = Obra_pedsi " _
                               & "   AND NumPedido_temp = NumPedido_pedsi" _
                               & "   AND ItemPed_temp = ItemPed_pedsi " _
                               & "   AND Insumo_temp = Insumo_pedsi" _
                               & " INNER JOIN Pedidos " _
                               & "   ON Empresa_ped = Empresa_temp " _
                               & "   AND Obra_ped = Obra_temp " _
                               & "   AND Cod_ped = NumPedido_temp" _
                               & " WHERE Year(DtPedido_ped) >= 2008 " _
                               & "   AND Estagio_temp < 5 " _
                               & "   AND Excluido_temp = 0" _
                               & " GROUP BY Empresa_temp, Obra_temp, " _
                               & "   NumPEdido_temp, Insumo_temp, " _
                               & "   ItemPed_temp, QtdeCot_temp" _
                               & " ) as Tab"
                ' Listed when the quoted quantity is below the ordered SI total; for example
                ' QtdeCot 10 against Total 12 is listed. The ORDER BY does not carry over into the
                ' later unordered SELECT * FROM #temp.
                strSqlInsert = strSqlInsert & " WHERE QtdeCot_temp < Total " _
                               & " ORDER BY Empresa_temp, Obra_temp"

                '' Insere na tabela temporária os registors do select
                objDal.ExecuteSql(strSqlInsert)

                ' Read of the table filled just above.
                strSQL = "SELECT * FROM #temp"

            ' Check 9 compares, per process, the SI total plus additions/discounts with the item
            ' total.
            Case 9 '' Processos que tem o Valor Total dos Itens de Processo diferente do Valor Total dos SIs + Acréscimos/Descontos
                ' Total is SUM(Qtde_itsi × Preco_itsi) plus TotalAd, the sum of AcrescDesc_Proc
                ' rows with Modo_acd = 2; TotalP sums Total_Item. Because both joins are inner, a
                ' process with no such addition/discount rows or with no items is never listed.
                ' For example, SIs of 100 plus 5 of additions against items of 104 is listed.
                strSQL = " SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, SUM(Qtde_itsi * Preco_itsi) + " _
                         & "TotalAd as Total, TotalP INTO #temp FROM ItemProcSI " _
                         & "INNER JOIN ( " _
                         & "             SELECT Empresa_acd, Obra_acd, NumProc_acd, SUM(Valor_acd) as TotalAd " _
                         & "             FROM AcrescDesc_Proc WHERE Modo_acd = 2 GROUP BY Empresa_acd, Obra_acd, NumProc_acd ) " _
                         & "    as Tab ON Empresa_itsi = Empresa_acd AND Obra_itsi = Obra_acd AND NumProc_itsi = NumProc_acd " _
                         & "INNER JOIN " _
                         & "(" _
                         & "   SELECT Empresa_item, ObraProc_item, NumProc_item, SUM(Total_Item) as TotalP " _
                         & "   FROM Itens_Proc GROUP BY Empresa_item, ObraProc_item, NumProc_item  " _
                         & ") as Tab1" _
                         & "    ON Empresa_itsi = Empresa_item AND Obra_itsi = ObraProc_item " _
                         & "AND NumProc_itsi = NumProc_item GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, TotalAd, TotalP " _
                         & "HAVING SUM(Qtde_itsi * Preco_itsi) + TotalAd <> TotalP"

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 10 looks for type 13 processes (Adiantamento de Caixa de Obra in the labels of
            ' check 43) with no cash-process record.
            Case 10 ''Processos de Adiantamento de Caixa de Obra sem Caixa Processo 
                ' CaixaProc is joined on the process number alone. A type 13 process whose number
                ' has no CaixaProc row keeps NumProc_cxProc Null and is copied with all Dados_Proc
                ' and CaixaProc columns.
                strSQL = " SELECT * INTO #temp FROM Dados_Proc" _
                         & " LEFT JOIN CaixaProc ON NumProc_cxProc = Num_proc " _
                         & " WHERE TipoDoc_proc = 13 " _
                         & "     AND NumProc_cxProc IS NULL "

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 11 compares the approved value of each ContratoPL key with the total of the SI
            ' links of processes of the same contract.
            Case 11 ''Itens de Contrato que não possui Itens de Processo que tem os mesmos valores totais

                ' The derived table sums Qtde_itsi × Preco_itsi per process contract and planning
                ' key (insumo, composition, item, product, planning contract). It is matched to
                ' ContratoPL on all of these, so keys with no links do not appear. Rows where the
                ' sum differs from ValorAprov_ContPl are kept, e.g. 1000 approved against 980
                ' linked.
                strSQL = "SELECT DISTINCT Empresa_Proc, Obra_proc, Contrato_proc, Ins_ContPl, Serv_ContPl, " &
                         "Item_ContPl, Produto_ContPL, Contrato_ContPl, ValorVinc_ContPl, ValorAprov_ContPl, Total " &
                         " INTO #temp FROM ContratoPL " &
                         " INNER JOIN ( " &
                         "      SELECT DISTINCT Empresa_itsi, Contrato_Proc, Empresa_Proc, Obra_proc, InsumoPL_itsi, Comp_itsi, " &
                         "Item_itsi, Prod_itsi, Contrato_itsi, SUM(Qtde_itsi * Preco_itsi) AS Total " &
                         "       FROM Dados_Proc" &
                         "       INNER JOIN ItemProcSI" &
                         "           ON Dados_Proc.Empresa_proc = ItemProcSI.Empresa_itsi" &
                         "          AND Dados_Proc.Obra_Proc = ItemProcSI.Obra_itsi" &
                         "          AND Dados_Proc.Num_Proc = ItemProcSI.NumProc_itsi" &
                         "       GROUP BY Empresa_itsi, Contrato_Proc, Empresa_Proc, Obra_proc, InsumoPL_itsi, Comp_itsi, " &
                         "Item_itsi, Prod_itsi, Contrato_itsi)" &
                         "   AS TABELA" &
                         "    ON TABELA.Empresa_itsi = Empresa_ContPl" &
                         "    AND TABELA.Contrato_Proc = CodCont_ContPl" &
                         "    AND TABELA.Obra_proc = Obra_ContPl" &
                         "    AND TABELA.InsumoPL_itsi = Ins_ContPl" &
                         "    AND TABELA.Comp_itsi = Serv_ContPl" &
                         "    AND TABELA.Item_itsi = Item_ContPl" &
                         "    AND TABELA.Prod_itsi = Produto_ContPl" &
                         "    AND TABELA.Contrato_itsi = Contrato_ContPl " &
                         " WHERE Total <> ValorAprov_ContPl " &
                         " ORDER BY Empresa_proc, Obra_proc, Contrato_proc"

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 12 lists processes of types 3 and 4 that are referenced by contract advances.
            Case 12 ''Processos que tenham Num_Adiantamento <> 0

                ' Dados_Proc processes count only when they have at least one Parc_Proc row;
                ' ContasPagas processes count as they are. UNION merges both. The inner join with
                ' AdiantamentoContrato on empresa, obra and process keeps those that an advance
                ' points to, one row per advance number.
                strSQL = " SELECT TABELA.*, Num_AdCont AS Num_Adiantamento " _
                         & " INTO #temp FROM ( " _
                         & "    SELECT Dados_Proc.Empresa_proc AS Empresa, Dados_Proc.Obra_proc AS Obra, " _
                         & "Dados_Proc.Num_proc AS Processo, Dados_Proc.Contrato_proc AS Contrato, " _
                         & "Dados_Proc.CodMed_proc AS Medicao, TipoDoc_proc AS TipoProc " _
                         & "    FROM Dados_Proc " _
                         & "    INNER JOIN Parc_Proc" _
                         & "       ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc" _
                         & "       AND Parc_Proc.Obra_proc = Dados_Proc.Obra_proc" _
                         & "       AND Parc_Proc.Num_proc = Dados_Proc.Num_proc" _
                         & "    GROUP BY Dados_Proc.Empresa_proc, Dados_Proc.Obra_proc,Dados_Proc.Num_proc," _
                         & "             Dados_Proc.Contrato_proc, Dados_Proc.CodMed_proc, TipoDoc_proc" _
                         & "    UNION" _
                         & "    SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, Contrato_pag AS Contrato, CodMed_pag AS Medicao, TipoProc_pag AS TipoProc" _
                         & "    FROM ContasPagas" _
                         & "    GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, CodMed_pag, TipoProc_pag " _
                         & " ) AS TABELA " _
                         & " INNER JOIN AdiantamentoContrato" _
                         & "    ON Empresa_AdCont = Empresa" _
                         & "    AND Obra_AdCont = Obra" _
                         & "    AND NumProc_AdCont = Processo" _
                         & " WHERE TipoProc IN (3,4) " _
                         & " GROUP BY Empresa, Obra, Processo, Contrato, Medicao, TipoProc, Num_AdCont"

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 13 lists contract advances that have no AdContSi link.
            Case 13 ''Processos que tenham Num_Adiantamento <> 0 e que NÃO estejam vinculados a NENHUMA SI

                ' An advance is listed when no AdContSi row matches it on empresa, obra, process,
                ' advance number and contract; the LEFT JOIN leaves Empresa_adsi Null for those.
                strSQL = "SELECT Empresa_adcont, contrato_adcont, Num_Adcont, Obra_adcont, NumProc_AdCont " _
                         & " INTO #temp " _
                         & " FROM AdiantamentoContrato " _
                         & " LEFT JOIN AdContSi" _
                         & "    ON Empresa_adsi = Empresa_adcont" _
                         & "    AND Obra_adsi = Obra_adcont" _
                         & "    AND NumProc_adsi = NumProc_adcont" _
                         & "    AND NumAd_adsi = Num_adcont" _
                         & "    AND Contrato_AdCont = NumContrato_AdSi" _
                         & " WHERE Empresa_adsi Is Null " _
                         & " GROUP BY Empresa_adcont, contrato_adcont, Num_Adcont, Obra_adcont, NumProc_AdCont "

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 14 lists purchase-order items whose received quantity is above the ordered
            ' quantity.
            Case 14 ''Itens de Ordem que ta com Entrada maior do que a Quantidade de Ordem
                ' QtdeEntrada is the larger of two sums for the same empresa, obra, insumo and
                ' order: Entrada quantities, and FEstoque quantities with Status_est = 1 at two
                ' decimals. For example, an order of 10 with entries 12 and stock 11 gives 12 > 10
                ' and is listed. When neither source has rows, the comparison with Null drops the
                ' item. Items without an InsumosGeral row are left out by the inner join.
                strSQL = "SELECT *" _
                    & " INTO #temp" _
                    & " FROM (SELECT CAST(Qtde_Ioc AS NUMERIC(18,2)) AS QtdeOrdemCompra," _
                    & "              (SELECT MAX(COALESCE(Qtde,0)) AS QtdeEntrada" _
                    & "                 FROM (SELECT COALESCE(SUM(Qtde_ent),0) AS Qtde, 0 as Origem" _
                    & "                         FROM Entrada" _
                    & "                        WHERE Empresa_ent = Empresa_ioc" _
                    & "                          AND Obra_ent = Obra_ioc" _
                    & "                          AND Ins_ent = CodInsumo_ioc" _
                    & "                          AND NumOC_ent = NumeroOc_ioc" _
                    & "                       GROUP BY Empresa_ent, Obra_ent, ins_ent, NumOc_ent" _
                    & "                       UNION" _
                    & "                       SELECT COALESCE(SUM(CAST(Qtde_est AS NUMERIC(18,2))),0) AS Qtde, 1 as Origem" _
                    & "                         FROM Festoque" _
                    & "                        WHERE Status_est = 1" _
                    & "                          AND Empresa_est = Empresa_ioc" _
                    & "                          AND Obra_est = Obra_ioc" _
                    & "                          AND Ins_est = CodInsumo_ioc" _
                    & "                          AND NumOc_est = NumeroOc_ioc" _
                    & "                        GROUP BY Empresa_est, Obra_est, ins_est, NumOc_est) AS tab) AS QtdeEntrada," _
                    & "               Empresa_Ioc, Obra_Ioc, NumeroOC_Ioc, Item_Ioc, CodInsumo_Ioc" _
                    & "         FROM ItensOrdemCompra" _
                    & "        INNER JOIN InsumosGeral" _
                    & "           ON (ItensOrdemCompra.CodInsumo_Ioc = InsumosGeral.Cod_Ins)) AS TabAux" _
                    & " WHERE tabAux.QtdeOrdemCompra < tabAux.QtdeEntrada ORDER BY Empresa_ioc, Obra_ioc, NumeroOc_ioc, CodInsumo_Ioc"
                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 15 lists process items whose quantity differs from the FEstoque quantity for
            ' the same item and quotation.
            Case 15 ''Itens de Processo que estão em FEstoque com Qtdes. e Valores diferentes
                ' QtdeFEstoque and TotalValorFEstoque come from correlated sums over FEstoque on
                ' empresa, obra, process, insumo and quotation. The two Diff columns hold absolute
                ' differences of value and quantity. Only the quantity, compared at six decimals,
                ' decides the filter; an item without FEstoque rows has a Null quantity and is not
                ' listed.
                strSQL = "SELECT *" _
                         & " INTO #temp" _
                         & " FROM (SELECT Empresa_proc AS Empresa, Obra_proc AS Obra, Num_proc AS Processo, OrdemCompra_proc AS [O.C.], NumCotProc_item AS [Cotacao], " _
                         & " CodInsProc_item AS Insumo, QtdeProc_item AS [Qtde. Proc], QtdeFEstoque AS [Qtde. FEstoque], TotalValorItemProc AS [Valor Total Item], " _
                         & " TotalValorFEstoque AS [Valor Total FEstoque], ABS(TotalValorItemProc - (TotalValorFEstoque))  AS [Diff. TOTAL],  ABS(QtdeProc_item - QtdeFEstoque) AS [Diff. Qtde] " _
                         & " FROM (" _
                         & "   SELECT Dados_Proc.Empresa_proc, Dados_Proc.Num_proc, Dados_Proc.Obra_proc, Dados_Proc.OrdemCompra_proc, CodInsProc_item, QtdeProc_item, " _
                         & "     (QtdeProc_item * ValUnitProc_item) AS TotalValorItemProc, " & vbCrLf _
                         & "   /*Buscando a quantidade de FEstoque*/" & vbCrLf _
                         & "   ( " & vbCrLf _
                         & "    SELECT SUM(Qtde_est) AS Qtde_est" & vbCrLf _
                         & "    FROM FEstoque" & vbCrLf _
                         & "    WHERE Empresa_item = Empresa_est " & vbCrLf _
                         & "     AND ObraProc_item = Obra_est " & vbCrLf _
                         & "     AND NumProc_item = NumProc_est " & vbCrLf _
                         & "     AND CodInsProc_item = Ins_est " & vbCrLf _
                         & "     AND NumCotProc_item = NumCot_est" & vbCrLf _
                         & "    GROUP BY Empresa_est, Obra_est, NumProc_est, Ins_est, NumCot_est" & vbCrLf _
                         & "   ) AS QtdeFEstoque, "
                ''AS TotalValorFEstoque
                strSQL = strSQL & " (" & vbCrLf _
                                & "    SELECT COALESCE(SUM(Qtde_est * COALESCE(ValPrecoUnit_est, 0)), 0) AS TotalValorFEstoque" & vbCrLf _
                                & "    FROM FEstoque" & vbCrLf _
                                & "    WHERE Empresa_item = Empresa_est " & vbCrLf _
                                & "     AND ObraProc_item = Obra_est " & vbCrLf _
                                & "     AND NumProc_item = NumProc_est " & vbCrLf _
                                & "     AND CodInsProc_item = Ins_est " & vbCrLf _
                                & "     AND NumCotProc_item = NumCot_est" & vbCrLf _
                                & "    GROUP BY Empresa_est, Obra_est, NumProc_est, Ins_est, NumCot_est" & vbCrLf _
                                & "   ) AS TotalValorFEstoque, ValUnitProc_item, NumCotProc_item "
                ' Keeps processes of types 0, 2, 10 and 11 with a purchase order, whose parcels
                ' are not status 2 and either have no Conf_Proc or one without a Q. The processes
                ' are joined through their parcels, so several parcels can repeat an item; SELECT
                ' INTO keeps those repeats.
                strSQL = strSQL & " " &
                         " FROM Dados_proc" & vbCrLf _
                         & "  INNER JOIN Parc_Proc ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc" & vbCrLf _
                         & "     AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc" & vbCrLf _
                         & "     AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc" & vbCrLf _
                         & "  INNER JOIN Itens_Proc" & vbCrLf _
                         & "   ON Empresa_item = Parc_Proc.Empresa_proc" & vbCrLf _
                         & "   AND ObraProc_item = Parc_Proc.Obra_Proc" & vbCrLf _
                         & "   AND NumProc_item = Parc_Proc.Num_Proc" & vbCrLf _
                         & "  WHERE (Parc_Proc.Conf_Proc NOT LIKE '%Q%' OR Parc_Proc.Conf_Proc IS NULL)" & vbCrLf _
                         & "   AND (Dados_Proc.TipoDoc_Proc = 0 OR Dados_Proc.TipoDoc_Proc = 2 OR Dados_Proc.TipoDoc_Proc = 10 OR Dados_Proc.TipoDoc_Proc = 11)" & vbCrLf _
                         & "   AND Parc_Proc.StatusParc_proc <> 2" & vbCrLf _
                         & "   AND Dados_proc.OrdemCompra_proc <> 0" & vbCrLf _
                         & " ) AS TABELA" & vbCrLf _
                         & " WHERE CAST(QtdeProc_item AS NUMERIC(18,6))<> CAST(QtdeFEstoque AS NUMERIC(18,6)) " & vbCrLf _
                         & " /*Comparando se o Total do FEstoque - O Total do Item */  " _
                         & " ) AS TabAux ORDER BY Empresa, Processo, Obra, [O.C.], Insumo"

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 16 lists process items with a quantity below zero.
            Case 16 ''Itens de Processo com Quantidade Negativa
                ' Parc_Proc is reduced to one row per process and Conf_Proc value. CHARINDEX('Q',
                ' Conf_Proc) = 0 excludes processes whose parcel conf contains Q. A Null Conf_Proc
                ' makes CHARINDEX Null, so those processes are also left out, unlike check 15.
                ' Only types 0, 2, 8, 10 and 11 are read.
                strSQL = "SELECT *" _
                         & " INTO #temp" _
                         & " FROM ( SELECT Empresa_Item, NumProc_Item, ObraProc_Item, OrdemCompra_Proc, QtdeProc_Item" _
                         & "           FROM Itens_Proc" _
                         & "             INNER JOIN Dados_Proc" _
                         & "                ON Empresa_Proc = Empresa_Item" _
                         & "                AND Num_Proc = NumProc_Item" _
                         & "                AND Obra_Proc = ObraProc_Item" _
                         & "             INNER JOIN (SELECT Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.Conf_Proc" _
                         & "                            FROM Parc_Proc" _
                         & "                            GROUP BY Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.Conf_Proc) AS TabParc_Proc" _
                         & "                ON TabParc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc" _
                         & "                AND TabParc_Proc.Num_Proc = Dados_Proc.Num_Proc" _
                         & "                AND TabParc_Proc.Obra_Proc = Dados_Proc.Obra_Proc " _
                         & "   WHERE Dados_Proc.TipoDoc_Proc IN (0, 2, 8, 10, 11)" _
                         & "      AND CHARINDEX('Q',TabParc_Proc.Conf_Proc) = 0" _
                         & "      AND QtdeProc_Item < 0 ) AS TabAux " _
                         & "   ORDER BY Empresa_Item, NumProc_Item, ObraProc_Item, OrdemCompra_Proc, QtdeProc_Item "
                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 17 compares each process item total with the total of its SI links.
            Case 17 ''Itens de Processo Rateados (TotalItens_Proc X TotalValores SIs)
                ' TotalSI sums Qtde_itsi × Preco_itsi for the item at two decimals, 0 when there
                ' is no link. Any nonzero difference lists the item, so an item worth 100 with no
                ' SI is listed. Process type and parcel conf rules match check 16.
                strSQL = "SELECT *" _
                         & " INTO #temp" _
                         & " FROM (SELECT empresa_item, obraproc_item, numproc_item, OrdemCompra_Proc, CodInsProc_item, COALESCE(Total_Item,0) AS TotalItem ," _
                         & "              (SELECT CAST(COALESCE(SUM(Qtde_itsi * Preco_itsi),0) AS NUMERIC(18,2)) as Total" _
                         & "                FROM ItemProcSI" _
                         & "                WHERE CodInsProc_item = InsumoProc_itsi AND Empresa_item = Empresa_itsi AND ObraProc_item = Obra_itsi" _
                         & "                AND NumProc_item = NumProc_itsi) AS TotalSI" _
                         & "          FROM Itens_Proc" _
                         & "             INNER JOIN Dados_Proc" _
                         & "                ON Empresa_Proc = Empresa_Item" _
                         & "                AND Num_Proc = NumProc_Item" _
                         & "                AND Obra_Proc = ObraProc_Item" _
                         & "             INNER JOIN (SELECT Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.Conf_Proc" _
                         & "                         FROM Parc_Proc" _
                         & "                         GROUP BY Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.Conf_Proc) AS TabParc_Proc" _
                         & "                ON TabParc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc" _
                         & "                AND TabParc_Proc.Num_Proc = Dados_Proc.Num_Proc" _
                         & "                AND TabParc_Proc.Obra_Proc = Dados_Proc.Obra_Proc " _
                         & "          WHERE Dados_Proc.TipoDoc_Proc IN (0, 2, 8, 10, 11) " _
                         & "             AND CHARINDEX('Q',TabParc_Proc.Conf_Proc) = 0 " _
                         & "          GROUP BY  CodInsProc_item, total_item, empresa_item, obraproc_item, numproc_item, OrdemCompra_Proc " _
                         & " ) AS TabAux " _
                         & " WHERE ABS(TotalItem - (TotalSI)) <> 0 " _
                         & " ORDER BY empresa_item, obraproc_item, numproc_item, OrdemCompra_Proc"
                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"
            ' Check 18 compares the parcel total of each process with the total of its items.
            Case 18 ''Parcelas Rateadas (Parc_proc X Itens_Proc)
                ' Parcels are summed per process; TotalItens sums Total_Item of the same process.
                ' Only differences above 0.5 are listed: 1000.40 against 1000.00 stays out,
                ' 1000.60 is listed. Type and Q rules match check 16.
                strSQL = "SELECT *" _
                         & " INTO #temp" _
                         & " FROM (SELECT Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, OrdemCompra_Proc, COALESCE(SUM(ValorParc_Proc),0) AS TotalParcela," _
                         & "              (SELECT COALESCE(SUM(Total_Item),0) AS TotalItem" _
                         & "                FROM Itens_Proc" _
                         & "                WHERE Parc_Proc.Empresa_Proc = Empresa_Item  AND Parc_Proc.Obra_Proc = ObraProc_Item" _
                         & " AND Parc_Proc.Num_Proc = NumProc_Item) AS TotalItens" _
                         & "          FROM Parc_Proc" _
                         & "             INNER JOIN Dados_Proc" _
                         & "                ON Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc" _
                         & "                AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc" _
                         & "                AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc " _
                         & "          WHERE Dados_Proc.TipoDoc_Proc IN (0, 2, 8, 10, 11) " _
                         & "             AND CHARINDEX('Q',Parc_Proc.Conf_Proc) = 0 " _
                         & "          GROUP BY Parc_Proc.Num_Proc, Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, OrdemCompra_Proc) " _
                         & " AS TabAux " _
                         & " WHERE ABS(TotalParcela - (TotalItens)) > 0.5 " _
                         & " ORDER BY Empresa_Proc, Obra_Proc, Num_Proc, OrdemCompra_Proc"
                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 19 compares, per process, entries minus issues with the value still in stock,
            ' for obras not in status 4.
            Case 19 ''Obras com diferença Pl x FEstoque

                ' The Qtde columns hold values (quantity × unit price), not quantities. QtdeTotal
                ' is the sum of entries minus the issue value of the process; QtdeEstoque sums
                ' FEstoque status 0 rows with stock control, grouped by unit price. Dif is
                ' QtdeTotal minus QtdeEstoque. For example, entries 1000, issues 300 and stock 650
                ' give Dif 50, which is listed; a process with stock 0 is never listed.
                strSQL = "SELECT Empresa, Obra, NumProc, QtdeEntrada, QtdeSaida, QtdeTotal, QtdeEstoque, Dif INTO #temp FROM " & vbCrLf _
                         & " (SELECT Empresa, Obra, NumProc, QtdeEntrada, QtdeSaida, QtdeTotal, QtdeEstoque, QtdeTotal - QtdeEstoque as Dif " & vbCrLf _
                         & " FROM (" & vbCrLf _
                         & "    SELECT Empresa, Obra, NumProc, SUM(QtdeEntrada) AS QtdeEntrada, QtdeSaida, SUM(QtdeEntrada) - QtdeSaida AS QtdeTotal, QtdeEstoque " & vbCrLf _
                         & "    FROM ( SELECT Empresa, Obra, NumProc, (Qtde_ent * Valprecounit_ent ) as QtdeEntrada, QtdeSaida , QtdeEstoque " & vbCrLf _
                         & "       FROM ( SELECT Entrada.Empresa_ent as Empresa, Entrada.Obra_ent as Obra, Entrada.NumProc_ent as NumProc" & vbCrLf _
                         & "             , Entrada.Qtde_ent, Entrada.Valprecounit_ent" & vbCrLf _
                         & "             , ISNULL((SELECT SUM(DetSaida.Qtde) AS QtdeSaida FROM" & vbCrLf _
                         & "                         (SELECT Saida.Qtde_sai * Saida.ValPrecoUnit_sai AS Qtde FROM Saida" & vbCrLf _
                         & "                         WHERE Saida.Empresa_sai = Entrada.Empresa_ent AND Saida.Obra_sai = Entrada.Obra_ent AND Saida.NumProc_sai = Entrada.NumProc_ent" & vbCrLf _
                         & "                         ) AS DetSaida" & vbCrLf _
                         & "                      ), 0) AS QtdeSaida" & vbCrLf _
                         & "             , ISNULL((SELECT SUM(QtdeEstoque) as QtdeEstoque FROM" & vbCrLf _
                         & "                         (SELECT Sum(DetFEstoque.qtde_est) * DetFEstoque.valprecounit_est as QtdeEstoque FROM" & vbCrLf _
                         & "                            (SELECT FEstoque.qtde_est, FEstoque.ValPrecoUnit_Est FROM FEstoque" & vbCrLf _
                         & "                            WHERE FEstoque.Empresa_est = Entrada.Empresa_ent AND FEstoque.obra_est = Entrada.Obra_ent AND FEstoque.numproc_est = Entrada.NumProc_ent" & vbCrLf _
                         & "                            AND FEstoque.status_est = 0 AND FEstoque.controlaest_est = 1" & vbCrLf _
                         & "                            ) AS DetFEstoque GROUP BY DetFEstoque.valprecounit_est" & vbCrLf _
                         & "                         ) AS Det" & vbCrLf _
                         & "                      ), 0) AS QtdeEstoque" & vbCrLf _
                         & "          FROM Entrada" & vbCrLf _
                         & "       ) AS Det" & vbCrLf _
                         & "    ) AS Tab" & vbCrLf _
                         & "    GROUP BY Tab.Empresa, Tab.Obra, Tab.NumProc, Tab.QtdeSaida, Tab.QtdeEstoque" & vbCrLf _
                         & " ) AS TAB1 INNER JOIN OBRAS ON OBRAS.EMPRESA_OBR = TAB1.EMPRESA AND OBRAS.COD_OBR = TAB1.OBRA " & vbCrLf _
                         & " WHERE OBRAS.STATUS_OBR <> 4 AND QtdeEstoque <> 0 AND (QtdeTotal <> QtdeEstoque) AND (QtdeTotal - QtdeEstoque) <> 0 ) as TabTemp ORDER BY Empresa, Obra, NumProc "

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 20 looks for paid-process links whose percentages per SI do not add up to one.
            Case 20 ''Itens de Processo Pendentes com % acima de 100% (Vínculos < Itens de Processo)
                ' The inner query sums Porc_itsi per SI key for each linked process found in
                ' ContasPagas through ProcVinc. Keys whose sum is not 1 are kept and then summed
                ' again per empresa, obra, process, month, contract and product. For example,
                ' links of 0.6 and 0.5 for one SI give 1.1 and are listed.
                strSQL = "SELECT Empresa, Obra, NumProc, PlMes, Porc, Contrato, Produto INTO #temp FROM " & vbCrLf _
                         & " (SELECT Empresa_itsi as Empresa, Obra_itsi as Obra, NumProc_itsi as NumProc, PLMes_itsi as PlMes, SUM(Porc_itsi) AS Porc, Contrato_itsi as Contrato, Prod_itsi as Produto FROM (" _
                         & "     SELECT ItemProcSI.Empresa_itsi AS Empresa_itsi, ItemProcSI.Obra_itsi AS Obra_itsi, NumProcVinc_PrVinc AS NumProc_itsi, " _
                         & "       SUM(ItemProcSI.Porc_itsi) AS Porc_itsi, ItemProcSI.Contrato_itsi AS Contrato_itsi, ItemProcSI.Prod_itsi AS Prod_itsi, " _
                         & "       ItemProcSI.Item_itsi AS Item_itsi, ItemProcSI.Comp_itsi AS Comp_itsi, ItemProcSI.PLMes_itsi AS PLMes_itsi, " _
                         & "       ItemProcSI.InsumoPL_itsi AS InsumoPL_itsi" _
                         & "     FROM (SELECT DISTINCT Empresa_pag, ObraProc_pag, NumProc_pag, IntExt_Pag " _
                         & "   FROM ContasPagas) as ContasPagas " _
                         & "     INNER JOIN ProcVinc " _
                         & "       INNER JOIN ItemProcSI ON ProcVinc.Empresa_PrVinc = ItemProcSI.Empresa_itsi AND ProcVinc.Obra_PrVinc = ItemProcSI.Obra_itsi " _
                         & "          AND ProcVinc.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi AND ProcVinc.Item_PrVinc = ItemProcSI.Item_itsi " _
                         & "          AND ProcVinc.Prod_PrVinc = ItemProcSI.Prod_itsi AND ProcVinc.Contrato_PrVinc = ItemProcSI.Contrato_itsi " _
                         & "          AND ProcVinc.Comp_PrVinc = ItemProcSI.Comp_itsi AND ProcVinc.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi " _
                         & "          AND ProcVinc.PLMes_PrVinc = ItemProcSI.PLMes_itsi AND ProcVinc.NumProc_PrVinc = ItemProcSI.NumProc_itsi " _
                         & "       ON  ContasPagas.Empresa_pag = ProcVinc.Empresa_PrVinc AND ContasPagas.ObraProc_Pag = ProcVinc.Obra_PrVinc " _
                         & "       AND ContasPagas.NumProc_Pag = ProcVinc.NumProcVinc_PrVinc " _
                         & "     INNER JOIN Itens_Proc ON ContasPagas.Empresa_pag = Itens_Proc.Empresa_item " _
                         & "      AND ContasPagas.ObraProc_Pag = Itens_Proc.ObraProc_Item AND ContasPagas.NumProc_Pag = Itens_Proc.NumProc_Item" _
                         & "     LEFT JOIN PlanTotal ON PlanTotal.Empresa_plt = ItemProcSI.Empresa_itsi AND PlanTotal.Obra_plt = ItemProcSI.Obra_itsi AND PlanTotal.Item_plt = ItemProcSI.Item_itsi " _
                         & "  AND PlanTotal.Serv_plt = ItemProcSI.Comp_itsi AND PlanTotal.Prod_plt = ItemProcSI.Prod_itsi AND PlanTotal.Contrato_plt = ItemProcSI.Contrato_itsi " _
                         & "    GROUP BY ItemProcSI.Empresa_itsi, ItemProcSI.Obra_itsi, NumProcVinc_PrVinc, ItemProcSI.Contrato_itsi, ItemProcSI.Item_itsi, ItemProcSI.Comp_itsi, " _
                         & "ItemProcSI.PLMes_itsi, ItemProcSI.InsumoPL_itsi, ContasPagas.IntExt_Pag, ItemProcSI.Prod_itsi, PlanTotal.Descr_plt " _
                         & " ) AS TAB WHERE TAB.Porc_itsi <> 1 GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, PLMes_itsi, Contrato_itsi, Prod_itsi ) as TabTemp ORDER BY Empresa, Obra, NumProc "

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 21 compares each process item value with the value of its stock rows.
            Case 21 ''Itens de Processo com Estoque Diferentes 
                ' FEstoque rows with status 1 and stock control are summed per item, unit price
                ' and order. PrecoItem is item quantity × unit value and PrecoEst is stock
                ' quantity × stock price. Rows are listed when they differ, e.g. 10 × 5 = 50
                ' against 10 × 5.10 = 51. An item stocked at two prices gives two rows, each
                ' compared with the whole item value.
                strSQL = "SELECT Empresa, Obra, Processo, Insumo, OrdemCompra, QtdeItem, ValorItem, PrecoItem, QtdeEstoque, ValorEstoque, PrecoEstoque INTO #temp FROM " & vbCrLf _
                         & " ( SELECT Empresa_item as Empresa, ObraProc_Item as Obra, NumProc_Item as Processo , CodInsProc_Item as Insumo, NumOC_Est as OrdemCompra " _
                         & ", QtdeProc_Item as QtdeItem, ValUnitProc_Item as ValorItem, PrecoItem " _
                         & " , Qtde_Est as QtdeEstoque, ValPrecoUnit_Est as ValorEstoque, PrecoEst as PrecoEstoque " _
                         & " FROM ( SELECT Empresa_item, ObraProc_Item, NumProc_Item, CodInsProc_Item, NumOC_Est " _
                         & ", QtdeProc_Item, ValUnitProc_Item, (QtdeProc_Item * ValUnitProc_Item) as PrecoItem " _
                         & " , Qtde_Est, ValPrecoUnit_Est, (Qtde_Est * ValPrecoUnit_Est) as PrecoEst " _
                         & " FROM ( SELECT Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, FEstoque.NumOC_Est " _
                         & ", Itens_Proc.QtdeProc_Item, Itens_Proc.ValUnitProc_Item, Itens_Proc.CodInsProc_Item " _
                         & ",  FEstoque.ValPrecoUnit_Est, SUM(FEstoque.Qtde_Est) as Qtde_Est " _
                         & "FROM Itens_Proc " _
                         & "INNER JOIN FEstoque ON FEstoque.Empresa_est = Itens_Proc.Empresa_item    AND FEstoque.Obra_est = Itens_Proc.ObraProc_Item    AND FEstoque.NumProc_Est = Itens_Proc.NumProc_Item    AND FEstoque.Ins_Est = Itens_Proc.CodInsProc_Item    AND FEstoque.Status_Est = 1 AND FEstoque.ControlaEst_Est = 1 GROUP BY Empresa_item, ObraProc_Item, NumProc_Item, QtdeProc_Item, ValUnitProc_Item, CodInsProc_Item,  ValPrecoUnit_Est, NumOC_Est " _
                         & ") AS TAB ) AS DET WHERE DET.PrecoItem <> DET.PrecoEst ) as TabTemp ORDER BY Empresa, Obra, Processo "
                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 22 compares the parcel total of each open process with its item total.
            Case 22 ''Diferenças Parcelas X Processo
                ' TAB1 has one row per process parcel not in status 2. For each, ValorParcela is
                ' that parcel's value and TotalItem is the process item total at two decimals, 0
                ' when there are no items. Medicao and Contrato come along for display.
                strSQL = "SELECT Empresa, Obra, Processo, OrdemCompra, Medicao, Contrato, DataProc, ValorParcela, TotalItem INTO #temp FROM " & vbCrLf _
                         & " ( SELECT TAB2.Empresa, " & vbCrLf _
                         & "          TAB2.Obra, " & vbCrLf _
                         & "          TAB2.Processo, " & vbCrLf _
                         & "          TAB2.OrdemCompra, " & vbCrLf _
                         & "          TAB2.Medicao, " & vbCrLf _
                         & "          TAB2.Contrato, " & vbCrLf _
                         & "          TAB2.DataProc, " & vbCrLf _
                         & "          SUM(ValorParcela) AS ValorParcela, " & vbCrLf _
                         & "          TAB2.TotalItem " & vbCrLf _
                         & " FROM " & vbCrLf _
                         & "     ( SELECT TAB1.Empresa, TAB1.Obra, TAB1.Processo, TAB1.Parcela, TAB1.OrdemCompra, TAB1.Medicao, TAB1.Contrato, TAB1.DataProc," & vbCrLf _
                         & "           ( SELECT SUM(Parc_Proc.ValorParc_proc) AS ValorParcela" & vbCrLf _
                         & "                 FROM Dados_proc" & vbCrLf _
                         & "                 INNER JOIN Parc_Proc ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc" & vbCrLf _
                         & "                       AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc" & vbCrLf _
                         & "                       AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc" & vbCrLf _
                         & "                 WHERE Dados_Proc.Empresa_proc = tab1.Empresa" & vbCrLf _
                         & "                 AND Dados_Proc.Obra_Proc = TAB1.Obra" & vbCrLf _
                         & "                 AND Dados_Proc.Num_Proc = TAB1.Processo" & vbCrLf _
                         & "                 AND Parc_proc.NumParc_proc = TAB1.Parcela" & vbCrLf _
                         & "           ) AS ValorParcela," & vbCrLf _
                         & "           COALESCE(" & vbCrLf _
                         & "              CAST(" & vbCrLf _
                         & "                 ( SELECT SUM(Total_item)" & vbCrLf _
                         & "                       FROM Itens_Proc" & vbCrLf _
                         & "                       WHERE Itens_Proc.Empresa_item = tab1.Empresa" & vbCrLf _
                         & "                       AND Itens_Proc.NumProc_item = TAB1.Processo" & vbCrLf _
                         & "                       AND Itens_Proc.ObraProc_Item = TAB1.Obra" & vbCrLf _
                         & "                 ) AS NUMERIC(18,2)" & vbCrLf _
                         & "              ), 0)  AS TotalItem" & vbCrLf _
                         & "        FROM " & vbCrLf _
                         & "              ( SELECT Dados_proc.Empresa_proc AS Empresa, " & vbCrLf _
                         & "                       Dados_Proc.Obra_Proc AS Obra, " & vbCrLf _
                         & "                       Dados_Proc.Num_Proc AS Processo, " & vbCrLf _
                         & "                       COALESCE(Dados_Proc.OrdemCompra_proc, 0) AS OrdemCompra, " & vbCrLf _
                         & "                       Parc_proc.NumParc_proc AS Parcela, " & vbCrLf _
                         & "                       Data_proc AS DataProc," & vbCrLf _
                         & "                       CodMed_Proc as Medicao," & vbCrLf _
                         & "                       Contrato_Proc as Contrato" & vbCrLf _
                         & "                    FROM Dados_Proc" & vbCrLf _
                         & "                    INNER JOIN Parc_Proc ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc" & vbCrLf _
                         & "                          AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc" & vbCrLf _
                         & "                          AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc" & vbCrLf _
                         & "                    WHERE StatusParc_proc <> 2" & vbCrLf _
                         & "                    GROUP BY Dados_proc.Empresa_proc, " & vbCrLf _
                         & "                       Dados_Proc.Obra_Proc, " & vbCrLf _
                         & "                       Dados_Proc.Num_Proc, " & vbCrLf _
                         & "                       Dados_Proc.OrdemCompra_proc, " & vbCrLf _
                         & "                       Parc_proc.NumParc_proc, " & vbCrLf _
                         & "                       Data_proc, CodMed_Proc, Contrato_Proc" & vbCrLf _
                         & "              ) AS TAB1" & vbCrLf
                ''Verificando se existe processo de pagamento 
                strSQL = strSQL & "        LEFT JOIN " & vbCrLf _
                                & "              ( SELECT * FROM Eventos WHERE Chave_ev LIKE '%Proc:%'  AND Objeto_ev = 'Processo') AS Eventos" & vbCrLf _
                                & "              ON Eventos.Chave_ev LIKE CAST(TAB1.Empresa AS VARCHAR) + '-Proc:' + CAST(TAB1.Processo AS VARCHAR) + '-%' + CAST(TAB1.Obra AS VARCHAR) --CAST(TAB1.Parcela AS VARCHAR) + CAST(TAB1.Obra AS VARCHAR)" & vbCrLf _
                                & "        WHERE Eventos.Chave_ev Is Null" & vbCrLf _
                                & "        AND NOT EXISTS " & vbCrLf _
                                & "              (SELECT Empresa_pag AS Empresa, " & vbCrLf _
                                & "                      ObraProc_pag AS Obra, " & vbCrLf _
                                & "                      NumProc_pag AS Processo, " & vbCrLf _
                                & "                      COALESCE(OrdemCompra_pag, 0) AS OrdemCompra, " & vbCrLf _
                                & "                      NumParc_pag AS Parcela, " & vbCrLf _
                                & "                      DataProc_pag AS DataProc" & vbCrLf _
                                & "                 FROM ContasPagas" & vbCrLf _
                                & "                 WHERE Empresa_pag = TAB1.Empresa " & vbCrLf _
                                & "                 AND ObraProc_pag = TAB1.Obra " & vbCrLf _
                                & "                 AND NumProc_pag = TAB1.Processo " & vbCrLf _
                                & "              )" & vbCrLf _
                                & "     ) AS TAB2" & vbCrLf
                ' Processes with an Eventos key like empresa-Proc:process-…obra are dropped; for
                ' example empresa 1, process 25 and obra 'A01' match the pattern '1-Proc:25-%A01'.
                ' Processes present in ContasPagas are dropped too. The -- comment inside that SQL
                ' ends at the vbCrLf that follows it, so removing that vbCrLf would comment out
                ' the WHERE. Parcels are summed per process and listed when they differ from
                ' TotalItem by more than 0.01, e.g. 600 + 400.02 against 1000.
                strSQL = strSQL & "     GROUP BY TAB2.Empresa, TAB2.Obra, TAB2.Processo, TAB2.OrdemCompra, TAB2.DataProc, TAB2.TotalItem, TAB2.Medicao, TAB2.Contrato" & vbCrLf _
                                & "     HAVING CAST(ABS(SUM(TAB2.ValorParcela) - TAB2.TotalItem ) AS NUMERIC(18,2)) > .01" & vbCrLf _
                                & " ) AS TabTemp ORDER BY Empresa, Obra, Processo DESC, DataProc DESC"

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 23 lists application entries whose obra differs from the obra of the matching
            ' Ge record.
            Case 23 ''Planejamento na Empresa errada
                strSQL = ""
                ' Columns get readable aliases, showing the obra on both sides as OBRA_Errada and
                ' OBRA_Certa.
                strSQL = strSQL & " Select E.Empresa_es as Empresa, E.Obra_Es as OBRA_Errada, Ege.Obra_Es as OBRA_Certa, E.Banco_es as Banco, E.Conta_es as Conta, E.Num_es as Num_Es, E.Data_es as Data, E.Valor_es as Valor, E.Natureza_es as Natureza, E.Cap_es as CAP, E.MesPL_es as [Mes PL], E.NumDoc_es as [Numero Documento], E.Emissao_es as [Tipo Emissao], E.DataCad_es as [Data Cadastro]"
                strSQL = strSQL & " FROM EntSaiEmpAplic E"
                ' The two tables match on empresa, bank, account, entry number and entry/exit
                ' flag.
                strSQL = strSQL & " inner join EntSaiEmpAplicGe Ege on E.Empresa_es = Ege.Empresa_es"
                strSQL = strSQL & "                AND E.Banco_es = Ege.Banco_es"
                strSQL = strSQL & "                AND E.Conta_es = Ege.Conta_es"
                strSQL = strSQL & "                AND E.Num_es = Ege.Num_es"
                strSQL = strSQL & "                AND E.EntSai_es = Ege.EntSai_es"
                ' Only pairs whose obras differ are returned, straight from the query without
                ' #temp.
                strSQL = strSQL & " WHERE E.Obra_Es <> Ege.Obra_Es"

            ' Check 24 lists transport processes (type 4) that have no ProcVinc link.
            Case 24 ''Processos de Transporte em Contas Pagas sem Obra Vinculante
                ' Type 4 rows from ContasPagas and Dados_Proc are united under the ContasPagas
                ' column names. A process with no ProcVinc row on empresa, obra and process is
                ' listed, so NumProcVinc_PrVinc is always Null in the result.
                strSQL = " SELECT NumProcVinc_PrVinc, Empresa_Pag, ObraProc_Pag, NumProc_Pag " _
                         & " FROM ( " _
                         & " SELECT Empresa_pag, ObraProc_pag, NumProc_Pag, TipoProc_Pag " _
                         & " FROM ContasPagas " _
                         & " WHERE TipoProc_Pag = 4 " _
                         & " UNION " _
                         & " SELECT Empresa_proc, Obra_proc, Num_proc, TipoDoc_proc " _
                         & " FROM Dados_Proc " _
                         & " WHERE TipoDoc_proc = 4 " _
                         & ") AS TABUNION " _
                         & " LEFT JOIN ProcVinc ON Empresa_Pag = Empresa_PrVinc AND ObraProc_Pag = Obra_PrVinc AND NumProc_Pag = NumProcVinc_PrVinc " _
                         & " WHERE NumProcVinc_PrVinc IS NULL " _
                         & " ORDER BY NumProcVinc_PrVinc, Empresa_Pag, ObraProc_Pag, NumProc_Pag "

            ' Check 25 reconciles entries, issues, stock and cost transfers per process and
            ' insumo.
            Case 25 ''Em Desenvolvimento

                ' Per process, insumo and order, QtdeEntrada sums controlled entries; Qtde_Saida
                ' and Qtde_FEstoque sum controlled issues and open stock. Qtde_Transf sums items
                ' of processes that name this one as origin in TransfCustoProc. DIFF_SemTransf and
                ' DIFF_ComTransf compare entries with issues plus stock, without and with
                ' transfers. ENTRADA_Correta subtracts the transfer when both transfer sums agree.
                strSQL = " SELECT TabProcPgto.*, Insumo, OC, QtdeEntrada, Qtde_FEstoque, Qtde_Saida, Qtde_Transf, QtdeConfTransferida, " & vbCrLf _
                         & "        (QtdeEntrada  - (Qtde_Saida + Qtde_FEstoque)) AS DIFF_SemTransf, ((QtdeEntrada - Qtde_Transf) - (Qtde_Saida + Qtde_FEstoque)) AS DIFF_ComTransf " & vbCrLf _
                         & "        , CASE WHEN Qtde_Transf = QtdeConfTransferida THEN (QtdeEntrada - Qtde_Transf) ELSE QtdeEntrada END AS ENTRADA_Correta " & vbCrLf _
                         & "  INTO #temp FROM ( " & vbCrLf _
                         & "       SELECT Empresa_ent AS Empresa, Obra_ent AS Obra, Ins_ent AS Insumo, NumProc_ent AS Processo, COALESCE(NumOc_ent, 0) AS OC, SUM(Qtde_ent) AS QtdeEntrada, " & vbCrLf _
                         & "       ( " & vbCrLf _
                         & "          SELECT COALESCE(SUM(Qtde_sai), 0) " & vbCrLf _
                         & "          FROM Saida " & vbCrLf _
                         & "          WHERE Empresa_sai = Empresa_ent AND Obra_sai = Obra_ent AND Ins_sai = Ins_ent AND NumProc_sai = NumProc_ent AND ControlaEst_sai = 1 " & vbCrLf _
                         & "       ) AS Qtde_Saida, " & vbCrLf _
                         & "      (" & vbCrLf _
                         & "       SELECT COALESCE(SUM(Qtde_est), 0) " & vbCrLf _
                         & "       FROM FEstoque " & vbCrLf _
                         & "       WHERE Empresa_est = Empresa_ent AND Obra_est = Obra_ent AND Ins_est = Ins_ent AND NumProc_est = NumProc_ent AND ControlaEst_est = 1 AND Status_est = 0" & vbCrLf _
                         & "       ) AS Qtde_FEstoque, " & vbCrLf _
                         & "     (" & vbCrLf _
                         & "       SELECT COALESCE(SUM(QtdeProc_item), 0) " & vbCrLf _
                         & "       FROM Itens_Proc " & vbCrLf _
                         & "       INNER JOIN TransfCustoProc ON Empresa_tcp = Empresa_item AND Obra_tcp = ObraProc_item AND NumProc_tcp = NumProc_item " & vbCrLf _
                         & "       WHERE EmpOrigem_tcp = Empresa_ent AND ObraOrigem_tcp = Obra_ent AND NumProcOrigem_tcp = NumProc_ent AND Itens_Proc.CodInsProc_Item = Ins_ent " & vbCrLf _
                         & "      ) AS Qtde_Transf, "
                ' Only processes without a measurement code and not of types 6, 7, 10, 11 or 29
                ' are kept, and each positive FEstoque row adds its own row. A difference above
                ' 0.0001 lists the row. For example, entries 10, issues 4, stock 5 and transfer 2
                ' give DIFF_SemTransf 1 and DIFF_ComTransf -1, so the row is listed.
                strSQL = strSQL & vbCrLf _
                                & " (SELECT COALESCE(SUM(QtdeProc_item), 0) " & vbCrLf _
                                & "             FROM TransfCustoProc " & vbCrLf _
                                & "             INNER JOIN Itens_proc ON Empresa_item = Empresa_tcp AND Obraproc_item = Obra_tcp AND NumProc_item = NumProc_tcp " & vbCrLf _
                                & "             WHERE EmpOrigem_tcp = Empresa_ent AND ObraOrigem_tcp = Obra_ent AND NumProcOrigem_tcp = NumProc_ent AND CodInsProc_Item = Ins_ent) AS QtdeConfTransferida " & vbCrLf _
                                & "             FROM Entrada " & vbCrLf _
                                & "             INNER JOIN Itens_Proc ON Empresa_item = Empresa_ent AND NumProc_Item = NumProc_ent AND ObraProc_Item = Obra_ent AND CodInsProc_Item = Ins_ent " _
                         & "             WHERE ControlaEst_ent = 1 " & vbCrLf _
                         & "       GROUP BY Empresa_ent, Obra_ent, Ins_ent, NumProc_ent, NumOc_ent ) AS Tabela " & vbCrLf _
                         & " INNER JOIN (" & vbCrLf _
                         & "             SELECT Empresa_proc AS Empresa,Obra_Proc as Obra, Num_Proc As Processo, Data_Proc as DataProc " _
                         & "             FROM DADOS_PROC " & vbCrLf _
                         & "              WHERE TipoDoc_Proc NOT IN (6, 7, 10, 11, 29) AND COALESCE(CodMed_Proc, 0) = 0 " & vbCrLf _
                         & "             GROUP BY Empresa_proc,Obra_Proc, Num_Proc, Data_Proc, TipoDoc_Proc " & vbCrLf _
                         & "             UNION " & vbCrLf _
                         & "             SELECT Empresa_pag AS EmpresaProc,ObraProc_Pag as ObraProc, NumProc_pag As ProcessoProc, DataProc_Pag as DataProc " & vbCrLf _
                         & "             FROM ContasPagas " & vbCrLf _
                         & "             WHERE TipoProc_pag NOT IN (6, 7, 10, 11, 29) AND COALESCE(CodMed_pag, 0) = 0 " & vbCrLf _
                         & "             GROUP BY Empresa_pag,ObraProc_Pag, NumProc_pag, DataProc_Pag " & vbCrLf _
                         & "             ) TabProcPgto ON Tabela.Empresa =  TabProcPgto.Empresa AND Tabela.Obra = TabProcPgto.Obra AND Tabela.Processo =  TabProcPgto.Processo " & vbCrLf _
                         & " INNER JOIN FEstoque ON Tabela.Empresa = FEstoque.Empresa_est AND Tabela.Obra = FEstoque.Obra_Est AND Tabela.Processo = FEstoque.NumProc_Est AND Tabela.Insumo = FEstoque.Ins_Est " & vbCrLf _
                         & " WHERE ABS(QtdeEntrada - (Qtde_Saida + Qtde_FEstoque)) > 0.0001 " & vbCrLf _
                         & "    AND FEstoque.Qtde_Est > 0 "
                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp ORDER BY empresa, obra "


            ' Check 26 takes its whole query from VerificarEntradaSaidaEstoqueMenorZero.
            Case 26 'controle de entradas e saidas por obra com saldo diferente do estoque
                If Trim(strObrasSel) <> "" Then
                    ' The obra filter is built with placeholder column names ending in _XXX and
                    ' starts with AND; it is passed as is to the query builder.
                    strWhere = " AND " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_XXX", "Obra_XXX") & " "
                End If

                ' The builder also receives the INTO #temp clause, so executing its text fills
                ' #temp.
                strSQL = VerificarEntradaSaidaEstoqueMenorZero(strWhere, "INTO #temp")

                objDal.ExecuteSql(strSQL)


                strSQL = "SELECT * FROM #temp ORDER BY empresa, obra, processo"

            ' Check 27 compares open stock plus controlled issues with the process item quantity.
            Case 27 'estoque com diferenca na obra começando com a Festoque
                ' Qtde_est adds the FEstoque quantity and the controlled Saida quantity of the
                ' same empresa, obra, insumo and process. ItensProc joins items of processes
                ' without a measurement code from both process tables. Only stock rows with an
                ' order number, stock control and status 0 are read.
                strSQL = "SELECT Empresa_est, Obra_Est, NumProc_est, Ins_est, " _
                        & "(" _
                        & "  COALESCE(  SUM (Qtde_est), 0" _
                        & "  )" _
                        & " + (SELECT COALESCE(SUM(Qtde_sai), 0) " _
                        & " FROM Saida " _
                        & " WHERE Empresa_sai = Empresa_est " _
                        & "        AND Obra_sai = Obra_est" _
                        & "    AND Ins_sai = Ins_est" _
                        & "    AND NumProc_sai = NumProc_est" _
                        & "    AND ControlaEst_sai = 1)" _
                        & ")AS Qtde_est, " _
                        & "QtdeProc_item, ValPrecoUnit_est, " _
                        & "ValUnitProc_item, NumOc_est, DataProc, TipoProc " _
                        & " FROM FEstoque " _
                        & " INNER JOIN (" _
                        & "             SELECT * FROM (" _
                        & "                             SELECT Empresa_proc AS EmpresaProc,Obra_Proc as ObraProc, Num_Proc As ProcessoProc, Data_Proc as DataProc, TipoDoc_Proc as TipoProc" _
                        & "                             FROM DADOS_PROC" _
                        & "                             WHERE COALESCE(CodMed_Proc, 0) = 0" _
                        & "                             GROUP BY Empresa_proc,Obra_Proc, Num_Proc, Data_Proc, TipoDoc_Proc" _
                        & "                             UNION " _
                        & " SELECT Empresa_pag AS EmpresaProc,ObraProc_Pag as ObraProc, NumProc_pag As ProcessoProc, DataProc_Pag as DataProc, TipoProc_pag as TipoProc" _
                        & " FROM ContasPagas" _
                        & " WHERE COALESCE(CodMed_pag, 0) = 0" _
                        & " GROUP BY Empresa_pag,ObraProc_Pag, NumProc_pag, DataProc_Pag, TipoProc_pag" _
                        & " ) TabProcPgto" _
                        & " INNER JOIN Itens_Proc" _
                        & " ON Itens_Proc.Empresa_item = TabProcPgto.EmpresaProc "
                ' Rows are grouped per stock price and order, and listed when stock plus issues
                ' differs from the item quantity by more than 0.5 at four decimals. For example, 8
                ' + 1.7 = 9.7 against 10 stays out, while 9.4 against 10 is listed.
                strSQL = strSQL & " AND Itens_Proc.ObraProc_item = TabProcPgto.ObraProc" _
                        & " AND Itens_Proc.NumProc_item = TabProcPgto.ProcessoProc" _
                        & " ) AS ItensProc" _
                        & " ON ItensProc.Empresa_item = FEstoque.Empresa_est" _
                        & " AND ItensProc.ObraProc_item = FEstoque.Obra_est" _
                        & " AND ItensProc.NumProc_item = FEstoque.NumProc_est" _
                        & " AND ItensProc.CodInsProc_item = FEstoque.Ins_est" _
                        & " WHERE COALESCE(NumOc_est, 0) > 0" _
                        & " AND ControlaEst_est = 1" _
                        & " AND Status_est = 0" _
                        & " GROUP BY Empresa_est, Obra_Est, NumProc_est, Ins_est, ValPrecoUnit_est, QtdeProc_item," _
                        & " ValUnitProc_item, NumOc_est, DataProc, TipoProc" _
                        & " HAVING ABS(CAST(( " _
                        & "                      COALESCE(SUM (Qtde_est), 0)" _
                        & " + (SELECT COALESCE(SUM(Qtde_sai), 0) " _
                        & " FROM Saida " _
                        & " WHERE Empresa_sai = Empresa_est " _
                        & " AND Obra_sai = Obra_est" _
                        & " AND Ins_sai = Ins_est" _
                        & " AND NumProc_sai = NumProc_est" _
                        & "     AND ControlaEst_sai = 1)" _
                        & ") AS NUMERIC(18, 4)) - CAST(QtdeProc_item AS NUMERIC(18, 4))) > 0.5" _
                        & " ORDER BY Empresa_est, Obra_est, NumProC_est"

            ' Checks 28 and 45 share this branch.
            Case 28, 45   ''Itens de Processo vinculados em SI e Itens de Processo Pendentes
                ' bytCons = 45 evaluates to a Boolean passed as the third argument, so the two
                ' codes differ only in that flag. The shared 0.05 tolerance goes in too, and the
                ' query is returned directly without #temp.
                strSQL = RetornarConsultaDiferencaItensProcessoXVinculos(strObrasSel, diferencajoinespecial, bytCons = 45, 0, "", 0)

            ' Check 29 lists process items with zero or negative quantity, unlike check 16, which
            ' takes only negatives.
            Case 29 ''Itens de Processo com Qtde Negativa
                ' TabelaJoin keeps only items whose process exists in Dados_Proc or ContasPagas,
                ' of any type; SELECT * returns the item columns and the joined process columns.
                strSQL = "" _
                         & " SELECT     *  FROM Itens_Proc" _
                         & "    INNER JOIN (" _
                         & "             SELECT *" _
                         & "                FROM (" _
                         & "                   SELECT Empresa_proc AS EmpTabela, Obra_proc AS ObraTabela, Num_proc AS ProcTabela, Data_proc AS DataProcTabela, TipoDoc_proc AS TipoProcTabela" _
                         & "                      FROM Dados_Proc" _
                         & "                      GROUP BY Empresa_proc, Obra_proc, Num_proc, Data_proc, TipoDoc_proc" _
                         & "                   UNION" _
                         & "                   SELECT Empresa_pag AS EmpTabela, ObraProc_pag AS ObraTabela, NumProc_pag AS ProcTabela, DataProc_pag AS DataProcTabela, TipoProc_pag AS TipoProcTabela" _
                         & "                      FROM ContasPagas" _
                         & "                      GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, DataProc_pag, TipoProc_pag" _
                         & "                ) Tabela" _
                         & "    ) TabelaJoin" _
                         & "       ON Empresa_item = EmpTabela" _
                         & "       AND ObraProc_item = ObraTabela" _
                         & "       AND NumProc_item = ProcTabela" _
                         & "  WHERE (QtdeProc_Item <= 0) "
            ' Check 30 lists quotations tied to a service contract whose processes have no
            ' contract advance record.
            Case 30 ''Parcelas Aguardando Liberação para Pagamento
                ' Processes come from both tables with quotation and order defaulted to 0;
                ' grouping with UNION gives one row per process, quotation and order.
                strSQL = " SELECT EmpresaProc, ObraProc, ProcessoProc, Cotacao, NumContServico_temp, Objeto_cont, Desc_emp, Descr_obr, Ordem_Compra, NumPedido_temp " _
                         & " FROM ( " _
                         & "      SELECT Empresa_proc AS EmpresaProc,Obra_Proc as ObraProc, Num_Proc As ProcessoProc, COALESCE(NumCot_Proc, 0) AS Cotacao, COALESCE(OrdemCompra_proc, 0) AS Ordem_Compra " _
                         & "      FROM DADOS_PROC  " _
                         & "      GROUP BY Empresa_proc,Obra_Proc, Num_Proc, Data_Proc, TipoDoc_Proc, NumCot_Proc, OrdemCompra_proc " _
                         & "      UNION  " _
                         & "      SELECT Empresa_pag AS EmpresaProc,ObraProc_Pag as ObraProc, NumProc_pag As ProcessoProc, COALESCE(NumCot_pag, 0) AS COTACAO, COALESCE(OrdemCompra_pag, 0) AS Ordem_Compra " _
                         & "      FROM ContasPagas  " _
                         & "      GROUP BY Empresa_pag,ObraProc_Pag, NumProc_pag, DataProc_Pag, NumCot_pag, OrdemCompra_pag " _
                         & "      )  AS Processos" _
                         & " INNER JOIN ( " _
                         & "                 SELECT Empresa_temp, Obra_temp, Cotacao_temp, NumContServico_temp, NumPedido_temp, Objeto_cont" _
                         & "                 FROM ItensCot_temp" _
                         & "                 INNER JOIN Contratos " _
                         & "                     ON Empresa_cont = ItensCot_temp.Empresa_temp " _
                         & "                     AND Contratos.Obra_cont = ItensCot_temp.Obra_temp " _
                         & "                     AND Contratos.Cod_cont = ItensCot_temp.NumContServico_temp"
                ' Quotation items count only when both the quotation and the service contract
                ' number are non-zero. Empresa and obra descriptions are joined for display, so a
                ' process whose empresa or obra has no record drops out.
                strSQL = strSQL & "        WHERE COALESCE(Cotacao_temp, 0) <> 0 AND COALESCE(NumContServico_temp, 0) <> 0 " _
                         & "                 GROUP BY Empresa_temp, Obra_temp, Cotacao_temp, NumContServico_temp, NumPedido_temp, Objeto_cont" _
                         & "             ) AS Pedidos" _
                         & "     ON Pedidos.Empresa_temp = Processos.EmpresaProc" _
                         & "     AND Pedidos.Obra_temp = Processos.ObraProc" _
                         & "     AND Pedidos.Cotacao_temp = Processos.Cotacao" _
                         & " INNER JOIN Empresas" _
                         & "     ON Codigo_emp = EmpresaProc" _
                         & " INNER JOIN Obras" _
                         & "     ON Obras.Cod_obr = ObraProc" _
                         & "     AND Obras.Empresa_obr = EmpresaProc"
                ' The NOT EXISTS keeps a process only when AdiantamentoContrato has no row for its
                ' empresa, obra, process and the item's contract.
                strSQL = strSQL & " " _
                         & " WHERE NOT EXISTS (SELECT * " _
                         & "                     FROM AdiantamentoContrato" _
                         & "                     WHERE Empresa_AdCont = EmpresaProc" _
                         & "                         AND Obra_AdCont = ObraProc" _
                         & "                         AND NumProc_AdCont = ProcessoProc" _
                         & "                         AND Contrato_AdCont = NumContServico_temp) "

            ' Check 31 lists process items linked to SIs of both G1G2 kinds.
            Case 31 ''SI's do item com controle (1-Qtde) e (2-Verba) da Insumos incorretos em relação ao tipo do insumo da SI, para itens de processo
                ' For each item, QtdeReg counts the distinct G1G2_ins values of the planning
                ' insumos of its SI links, so 2 means both kinds are present. The outer grouping
                ' also splits by G1G2_ins and repeats the item once per kind; DISTINCT brings it
                ' back to one row.
                strSQL = "SELECT * INTO #temp " _
                         & "FROM (" _
                         & "  SELECT DISTINCT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi" _
                         & " FROM (" _
                         & "        SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi," _
                         & "           ( /*Contando os registros. Caso o *COUNT retornar 2 registros, então significa que " _
                         & "                                                                            que o item do processo possui os dois tipos de SI's (1 - Quantidade e 2 - Verba)*/" _
                         & "                                                                           SELECT COUNT(*) " _
                         & "                                                                           FROM (/*Agrupando os tipos das SI's de cada item do processo*/" _
                         & "                                                                                 SELECT G1G2_ins" _
                         & "                                                                                 FROM Insumos AS Insumos2   " _
                         & "                                                                                 INNER JOIN ItemProcSi AS ItemProcSi2  " _
                         & "                                                                                    ON Insumos2.Empresa_ins = ItemProcSi2.Empresa_itsi AND Insumos2.Obra_ins = ItemProcSi2.Obra_itsi AND Insumos2.Cod_ins = ItemProcSi2.InsumoPL_itsi" _
                         & "                                                                                 WHERE ItemProcSi2.Empresa_itsi = ItemProcSI.Empresa_itsi AND ItemProcSi2.Obra_itsi = ItemProcSi.Obra_itsi AND ItemProcSi2.NumProc_itsi = ItemProcSi.NumProc_itsi AND ItemProcSi2.InsumoProc_itsi = ItemProcSi.InsumoProc_itsi" _
                         & "                                                                                 GROUP BY G1G2_ins" _
                         & "                                                                                 ) AS  TABELA1" _
                         & "                                                                           ) AS QtdeReg" _
                         & "        FROM Insumos" _
                         & "        INNER JOIN ItemProcSi" _
                         & "           ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi" _
                         & "           AND Insumos.Obra_ins = ItemProcSI.Obra_itsi" _
                         & "           AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi" _
                         & "        GROUP BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Empresa_ins, G1G2_ins" _
                         & "     ) AS TABELA" _
                         & "  /*Retorna somente os que possuem mais de uma SI's de tipo diferente*/" _
                         & "  WHERE QtdeReg > 1 "
                ' The obra filter on the ItemProcSI columns starts with AND because it follows
                ' QtdeReg > 1.
                If Trim(strObrasSel) <> "" Then
                    strWhere = " AND " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_itsi", "Obra_itsi") & " "
                End If

                ' Closes the derived table after the optional filter so the SELECT INTO stays
                ' valid with or without it.
                strSQL = strSQL & " " & strWhere & ") AS TABELA2"
                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp ORDER BY empresa_itsi, obra_itsi, numproc_itsi, insumoproc_itsi "

            ' Check 32 returns the SQL of ValidacoesContrato.RetornaSQLContratosInconsistentes
            ' with fixed arguments; strObrasSel is not passed and no #temp is used.
            Case 32 ''Contratos Inconsistentes
                strSQL = objValidacoes.RetornaSQLContratosInconsistentes(0, "", 0, "", True, False)

            ' Check 33 lists program codes in UsrProg with no Programas row; DISTINCT shows each
            ' code once.
            Case 33 ''Programas inconsistentes em UsrPrg
                strSQL = "SELECT DISTINCT Prog_up " _
                         & " FROM UsrProg" _
                         & " LEFT JOIN Programas on Prog_up = Cod_Prg WHERE Cod_Prg Is Null "

            ' Check 34 finds stock movements whose process item does not exist.
            Case 34 ''Itens de Processo com controle de Estoque = 1 mas que não existem ItemProc correspondente 
                ' Entrada, FEstoque and Saida are each anti-joined with Itens_Proc on empresa,
                ' obra, process and insumo, labelled by Origem and united. UNION removes only
                ' identical rows, so a key missing in two sources appears once per source.
                strSQL = "SELECT * INTO #temp FROM (SELECT 'Entrada' AS Origem,Empresa_ent AS Empresa, Obra_ent AS Obra, NumProc_ent AS Processo, Ins_ent AS Insumo, NumCot_ent AS Cotacao, NumOc_ent AS [O.C], DataCad_ent AS [Dt. Processo] " & vbCrLf _
                    & " FROM Entrada  " & vbCrLf _
                    & " LEFT JOIN Itens_Proc ON Empresa_item = Empresa_Ent AND ObraProc_item = Obra_Ent AND NumProc_item = NumProc_ent AND CodInsProc_item = Ins_ent " & vbCrLf _
                    & " WHERE Empresa_item IS NULL " & vbCrLf _
                    & " UNION  " & vbCrLf _
                    & " SELECT 'FEstoque' AS Origem,Empresa_est AS Empresa, Obra_est AS Obra, NumProc_est AS Processo, Ins_est AS Insumo, NumCot_est AS Cotacao, NumOc_est AS [O.C], DataCad_est AS [Dt. Processo] " & vbCrLf _
                    & " FROM FEstoque  " & vbCrLf _
                    & " LEFT JOIN Itens_Proc ON Empresa_item = Empresa_est AND ObraProc_item = Obra_est AND NumProc_item = NumProc_est AND CodInsProc_item = Ins_est " & vbCrLf _
                    & " WHERE Empresa_item IS NULL " & vbCrLf _
                    & " UNION  " & vbCrLf _
                    & " SELECT 'Saida' AS Origem,Empresa_sai AS Empresa, Obra_sai AS Obra, NumProc_sai AS Processo, Ins_sai AS Insumo, NumCot_sai AS Cotacao, NumOc_sai AS [O.C], DataCad_sai AS [Dt. Processo] " & vbCrLf _
                    & " FROM Saida  " & vbCrLf _
                    & " LEFT JOIN Itens_Proc ON Empresa_item = Empresa_sai AND ObraProc_item = Obra_sai AND NumProc_item = NumProc_sai AND CodInsProc_item = Ins_sai " & vbCrLf _
                    & " WHERE Empresa_item IS NULL ) AS TABELA " & vbCrLf

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp ORDER BY  empresa, obra, processo, [dt. processo] DESC "

            ' Check 35 lists SI links to G1G2_ins = 2 insumos whose unit price uses decimals
            ' beyond the second.
            Case 35 ''SI's com valor unitário diferente de inteiro

                ' The price is cast to text, the digits after the point are taken, and those from
                ' the third digit on are cast back to a number. For example, '12.3450' gives
                ' '3450', then '50', and 50 > 0 lists the row; '12.3400' gives '00' and is not
                ' listed.
                strSQL = "SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, InsumoPL_itsi, PLMes_itsi " & vbCrLf _
                         & " INTO #temp FROM ItemProcSI " & vbCrLf _
                         & " INNER JOIN Insumos " & vbCrLf _
                         & "     ON Empresa_ins = Empresa_itsi AND Obra_ins = Obra_itsi AND Cod_ins = InsumoPl_itsi " & vbCrLf _
                         & " WHERE G1G2_ins = 2 " & vbCrLf _
                         & "     AND CAST( " & vbCrLf _
                         & "             SUBSTRING( " & vbCrLf _
                         & "                         SUBSTRING( " & vbCrLf _
                         & "                                   CAST(Preco_itsi AS VARCHAR), CHARINDEX('.', CAST(Preco_itsi AS VARCHAR)) + 1, LEN(CAST(Preco_itsi AS VARCHAR)) " & vbCrLf _
                         & "                                  ) " & vbCrLf _
                         & "                         , 3, LEN(SUBSTRING(CAST(Preco_itsi AS VARCHAR), CHARINDEX('.', CAST(Preco_itsi AS VARCHAR)) + 1, LEN(CAST(Preco_itsi AS VARCHAR)))) " & vbCrLf _
                         & "                       ) AS NUMERIC)  > 0 "

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp ORDER BY  empresa_itsi, obra_itsi, numproc_itsi, insumoproc_itsi, plmes_itsi DESC "

            ' Check 36 lists budget lines with no attachment flag that do have comments, open
            ' pendencies, files or questionnaires.
            Case 36 ''Pla anexos incorretos
                ' Anexos_pla is read as a bit set: 1 C, 2 P, 4 A, 8 Q, 16 O. For example, 5 shows
                ' as 'CA' and 18 as 'PO'. Values 13, 21, 25, 26, 27 and 29 have no branch here and
                ' show as empty. Anexo builds the letters that are actually present, in the order
                ' C, P, A, Q, using the key text ORCAMENTO number-item-service-obra, with the
                ' empresa appended for questionnaires.
                strSQL = " SELECT DISTINCT Empresa_pla, Obra_Pla, NumOrca_pla, Serv_Pla, Item_Pla, Anexos_pla, Orcamento, " _
                         & "CASE Anexos_Pla" _
                         & "    WHEN 1 THEN 'C'    " _
                         & "  WHEN 2 THEN 'P'     " _
                         & "    WHEN 3 THEN 'CP'    " _
                         & "  WHEN 4 THEN 'A'  " _
                         & "    WHEN 5 THEN 'CA'    " _
                         & "WHEN 6 THEN 'PA' " _
                         & "    WHEN 7 THEN 'CPA'   " _
                         & "      WHEN 8 THEN 'Q'   " _
                         & "      WHEN 9 THEN 'CQ'   " _
                         & "  WHEN 10 THEN   'PQ' " _
                         & "   WHEN 11 THEN   'CPQ'" _
                         & "WHEN 12 THEN   'AQ'  " _
                         & "   WHEN 14 THEN   'PAQ' " _
                         & "   WHEN 15 THEN   'CPAQ'" _
                         & "   WHEN 16 THEN   'O'" _
                         & "   WHEN 17 THEN   'CO' " _
                         & "    WHEN 18 THEN   'PO'  " _
                         & "   WHEN 19 THEN   'CPO' " _
                         & "   WHEN 20 THEN   'AO' " _
                         & "WHEN 22 THEN   'PAO' " _
                         & "   WHEN 23 THEN   'CPAO' " _
                         & "  WHEN 24 THEN   'QO' " _
                         & "  WHEN 28 THEN   'AQO'" _
                         & "WHEN 30 THEN   'PAQO'" _
                         & "  WHEN 31 THEN   'CPAQO' " _
                         & "   ELSE   '' END Indicador ," _
                         & " ((CASE WHEN Comentario.NumDoc_Com IS NOT NULL THEN 'C' ELSE '' END) + " _
                         & "(CASE WHEN Pendencia.NumDoc_Pen IS NOT NULL THEN 'P' ELSE '' END) + " _
                         & "(CASE WHEN ArquivoVinculado.Identificador_arq IS NOT NULL THEN 'A' ELSE '' END) + " _
                         & "(CASE WHEN Identificador_Quest IS NOT NULL THEN 'Q' ELSE '' END)) as Anexo ," _
                         & "CASE WHEN Comentario.NumDoc_Com IS NOT NULL THEN 'X' ELSE '' END AS Comentario ," _
                         & "CASE WHEN Pendencia.NumDoc_Pen IS NOT NULL THEN 'X' ELSE '' END AS Pendencia ," _
                         & "CASE WHEN ArquivoVinculado.Identificador_arq IS NOT NULL THEN 'X' ELSE '' END AS Arquivo ," _
                         & "CASE WHEN Identificador_Quest IS NOT NULL THEN 'X' ELSE '' END AS Questionario " _
                         & "INTO #temp FROM (" _
                         & "      SELECT *," _
                         & "         ('ORCAMENTO ' + CONVERT(VARCHAR, NumOrca_pla) + '-' + Item_pla + '-' + Serv_pla + '-' + Obra_pla) as Orcamento," _
                         & "      ('ORCAMENTO ' + CONVERT(VARCHAR, NumOrca_pla) + '-' + Item_pla + '-' + Serv_pla + '-' + Obra_pla + '-' + CONVERT(VARCHAR, Empresa_pla)) as Questionario " _
                         & "       FROM Planilha" _
                         & ") AS PLA" _
                         & " LEFT JOIN Comentario ON Empresa_Com = Empresa_pla AND NumDoc_Com = Orcamento AND Excluido_Com  = 0" _
                         & " LEFT JOIN Pendencia ON Empresa_pen = Empresa_pla AND NumDoc_Pen = Orcamento AND Status_pen = 0" _
                         & " LEFT JOIN ArquivoVinculado ON Empresa_arq = Empresa_pla AND Identificador_arq = Orcamento" _
                         & " LEFT JOIN Questionario ON Identificador_Quest = Questionario"
                ' A line is kept when its flag is Null or 0 while at least one attachment kind
                ' exists.
                strSQL = strSQL & vbCrLf _
                                & " WHERE (Anexos_pla IS NULL OR Anexos_pla = 0) And (NumDoc_Com Is Not Null Or NumDoc_pen Is Not Null Or Identificador_arq Is Not Null Or Identificador_Quest Is Not Null)" _
                         & " ORDER BY Empresa_pla, Obra_pla, Orcamento"

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp ORDER BY empresa_pla, obra_pla, orcamento"

            ' Check 37 lists budget lines whose attachment flag disagrees with the attachments
            ' that exist.
            Case 37 ''Pla harmonização de anexos
                ' This mapping covers every value from 1 to 31. Anexo is built only from C, P, A
                ' and Q, so a flag that includes 16 (O) never equals it and is always listed. For
                ' example, flag 6 ('PA') with a pendency and a file gives Anexo 'PA' and is not
                ' listed, while flag 1 ('C') with no comment gives Anexo '' and is listed.
                strSQL = " SELECT DISTINCT Empresa_pla, Obra_Pla, NumOrca_pla, Serv_Pla, Item_Pla, Anexos_pla, Orcamento, Indicador, Anexo, Comentario, Pendencia, Arquivo, Questionario " _
                         & " INTO #temp FROM (" _
                         & "SELECT Empresa_pla, Obra_Pla, NumOrca_pla, Serv_Pla, Item_Pla, Anexos_pla, Orcamento, " _
                         & "CASE Anexos_Pla" _
                         & "    WHEN 1 THEN 'C'    " _
                         & "  WHEN 2 THEN 'P'     " _
                         & "    WHEN 3 THEN 'CP'    " _
                         & "  WHEN 4 THEN 'A'  " _
                         & "    WHEN 5 THEN 'CA'    " _
                         & "WHEN 6 THEN 'PA' " _
                         & "    WHEN 7 THEN 'CPA'   " _
                         & "      WHEN 8 THEN 'Q'   " _
                         & "      WHEN 9 THEN 'CQ'   " _
                         & "  WHEN 10 THEN   'PQ' " _
                         & "   WHEN 11 THEN   'CPQ'" _
                         & "WHEN 12 THEN   'AQ'  " _
                         & "   WHEN 14 THEN   'PAQ' " _
                         & "   WHEN 15 THEN   'CPAQ'" _
                         & "   WHEN 16 THEN   'O'" _
                         & "   WHEN 17 THEN   'CO' " _
                         & "    WHEN 18 THEN   'PO'  " _
                         & "   WHEN 19 THEN   'CPO' " _
                         & "   WHEN 20 THEN   'AO' " _
                         & "WHEN 22 THEN   'PAO' " _
                         & "   WHEN 23 THEN   'CPAO' " _
                         & "  WHEN 24 THEN   'QO' " _
                         & "  WHEN 28 THEN   'AQO'" _
                         & "WHEN 30 THEN   'PAQO'" _
                         & "  WHEN 31 THEN   'CPAQO' " _
                         & "  WHEN 13 THEN   'CAQ' " _
                         & "  WHEN 21 THEN   'CAO' " _
                         & "  WHEN 25 THEN   'CQO' " _
                         & "  WHEN 26 THEN   'PQO' " _
                         & "  WHEN 27 THEN   'CPQO' " _
                         & "  WHEN 29 THEN   'CAQO' " _
                         & "  ELSE   '' END Indicador ," _
                         & " ((CASE WHEN Comentario.NumDoc_Com IS NOT NULL THEN 'C' ELSE '' END) + " _
                         & "(CASE WHEN Pendencia.NumDoc_Pen IS NOT NULL THEN 'P' ELSE '' END) + " _
                         & "(CASE WHEN ArquivoVinculado.Identificador_arq IS NOT NULL THEN 'A' ELSE '' END) + " _
                         & "(CASE WHEN Identificador_Quest IS NOT NULL THEN 'Q' ELSE '' END)) as Anexo ," _
                         & "CASE WHEN Comentario.NumDoc_Com IS NOT NULL THEN 'X' ELSE '' END AS Comentario ," _
                         & "CASE WHEN Pendencia.NumDoc_Pen IS NOT NULL THEN 'X' ELSE '' END AS Pendencia ," _
                         & "CASE WHEN ArquivoVinculado.Identificador_arq IS NOT NULL THEN 'X' ELSE '' END AS Arquivo ," _
                         & "CASE WHEN Identificador_Quest IS NOT NULL THEN 'X' ELSE '' END AS Questionario " _
                         & "FROM (" _
                         & "      SELECT *," _
                         & "         ('ORCAMENTO ' + CONVERT(VARCHAR, NumOrca_pla) + '-' + Item_pla + '-' + Serv_pla + '-' + Obra_pla) as Orcamento," _
                         & "      ('ORCAMENTO ' + CONVERT(VARCHAR, NumOrca_pla) + '-' + Item_pla + '-' + Serv_pla + '-' + Obra_pla + '-' + CONVERT(VARCHAR, Empresa_pla)) as Questionario " _
                         & "       FROM Planilha" _
                         & ") AS PLA" _
                         & " LEFT JOIN Comentario ON Empresa_Com = Empresa_pla AND NumDoc_Com = Orcamento AND Excluido_Com  = 0" _
                         & " LEFT JOIN Pendencia ON Empresa_pen = Empresa_pla AND NumDoc_Pen = Orcamento AND Status_pen = 0" _
                         & " LEFT JOIN ArquivoVinculado ON Empresa_arq = Empresa_pla AND Identificador_arq = Orcamento" _
                         & " LEFT JOIN Questionario ON Identificador_Quest = Questionario" _
                         & " ) AS TAB" _
                         & " WHERE Indicador <> Anexo" _
                         & " ORDER BY Empresa_pla, Obra_pla, Orcamento"

                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp ORDER BY empresa_pla, obra_pla, orcamento"

            ' Check 38 lists processes with an open parcel, open stock and entries.
            Case 38 ''Processos com Parcela com fluxo concluído em que o total de seu Itens foram desembolsados totalmente e não apropriados

                ' A process qualifies when its type is 0, 2, 8, 10 or 11, it has a parcel not in
                ' status 2 whose conf has no Q, it has FEstoque rows with status 0, and at least
                ' one Entrada row exists. A Null conf makes CHARINDEX Null, so such parcels do not
                ' qualify.
                strSQL = " SELECT Dados_Proc.Empresa_proc, Dados_Proc.Obra_proc, Dados_Proc.Num_proc, Dados_Proc.Data_proc, " _
                         & "    Dados_Proc.NumCot_proc, Dados_Proc.TipoDoc_proc, Dados_Proc.OrdemCompra_proc, TabParc_Proc.Conf_proc " _
                         & " FROM Dados_Proc" _
                         & " INNER JOIN (SELECT Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.Conf_Proc" _
                         & "             FROM Parc_Proc" _
                         & "             WHERE StatusParc_proc <> 2" _
                         & "             GROUP BY Parc_Proc.Empresa_Proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.Conf_Proc" _
                         & " ) AS TabParc_Proc" _
                         & "    ON TabParc_Proc.Empresa_Proc = Dados_Proc.Empresa_Proc" _
                         & "    AND TabParc_Proc.Num_Proc = Dados_Proc.Num_Proc" _
                         & "    AND TabParc_Proc.Obra_Proc = Dados_Proc.Obra_Proc" _
                         & " INNER JOIN (SELECT Empresa_est, Obra_est, NumProc_est" _
                         & "             FROM FESTOQUE" _
                         & "             WHERE Status_est = 0" _
                         & "             GROUP BY Empresa_est, Obra_est, NumProc_est" _
                         & " ) AS TabFestoque" _
                         & "    ON TabFestoque.Empresa_est = Dados_Proc.Empresa_Proc" _
                         & "    AND TabFestoque.NumProc_Est = Dados_Proc.Num_Proc" _
                         & "    AND TabFestoque.Obra_Est = Dados_Proc.Obra_Proc" _
                         & " WHERE Dados_Proc.TipoDoc_Proc IN (0, 2, 8, 10, 11)" _
                         & "   AND CHARINDEX('Q',TabParc_Proc.Conf_Proc) = 0" _
                         & "   AND EXISTS (SELECT * FROM ENTRADA" _
                         & "               WHERE Empresa_ent = Dados_Proc.Empresa_Proc" _
                         & "               AND Obra_ent = Dados_Proc.Obra_Proc" _
                         & "               AND NumProc_ent = Dados_Proc.Num_Proc)"
            ' Check 39 compares planning links with stock use, for selected obras only.
            Case 39 ''Diferença entre os vínculos de Planejamento e a aplicação de estoque
                ' With a blank obra list the method returns at once with a message for the user
                ' and no SQL, leaving Sucesso unset here.
                If Trim(strObrasSel) = "" Then
                    objRetorno.Mensagem = "Selecione a Empresa e Obra!"
                    Return objRetorno
                End If

                ' The period is passed only when both ends are filled; if either is empty, both
                ' are sent empty.
                If strPeriodoInicio <> "" And strPeriodoTermino <> "" Then
                    strSQL = RetornaDiferencaVinculoPlAplicacaoEstoque(False, strObrasSel, "", strPeriodoInicio, strPeriodoTermino)
                Else
                    strSQL = RetornaDiferencaVinculoPlAplicacaoEstoque(False, strObrasSel, "", "", "")
                End If

                ' Wraps the builder's query into #temp; the ordering by empresa, obra, process,
                ' insumo and month is applied in the read below.
                strSQL = "SELECT * INTO #temp FROM ( " & strSQL & " ) AS Tabela"
                objDal.ExecuteSql(strSQL)

                strSQL = " SELECT * FROM #temp " _
                         & " /*Ordenando por Empresa, Obra, Processo, Insumo e Mês Pl*/ " _
                         & " ORDER BY Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, PlMes_itsi "

            ' Check 40 lists ContasPagas rows of type 13 with Status_Pag 1, returned directly.
            Case 40 ''ContasPagas do tipo 13 com STATUS = 1 (Ativos)
                strSQL = " SELECT Empresa_Pag, ObraProc_Pag, NumProc_Pag FROM ContasPagas WHERE TipoProc_Pag = 13 And Status_Pag = 1 " _
                    & " ORDER BY Empresa_Pag, ObraProc_Pag, NumProc_Pag "

            ' Check 41 lists quotation items whose ordered quantity stays below the quoted
            ' quantity.
            Case 41 ''Cotacao com Qtde Pedida menor que a Qtde Cotada
                ' Orders are summed per empresa, supplier, quotation and insumo for items with
                ' CondPag_Item = 1. A group is kept when the ordered sum is below QtdeCot_item
                ' while its QtdeCot_temp and Qtde_temp sums are equal. For example, quoted 100
                ' with orders of 60 whose QtdeCot_temp is 60 is listed.
                strSQL = " SELECT Cotacao_Temp, Insumo_Temp, Empresa_Temp, CodForn_Item, Sum(Qtde_Temp) as QuantidadePedido, Sum(QtdeCot_temp) as QuantidadeCotada, QtdeCot_item" _
                         & " FROM ItensCot_temp" _
                         & " INNER JOIN Pedidos ON ItensCot_temp.Empresa_temp = Pedidos.Empresa_ped " _
                         & " AND ItensCot_temp.Obra_temp = Pedidos.Obra_ped " _
                         & " AND ItensCot_temp.NumPedido_temp = Pedidos.Cod_ped" _
                         & " INNER JOIN ItensCotacao ON Empresa_Item = Empresa_temp AND NumCot_Item = Cotacao_Temp AND CodIns_Item = Insumo_Temp" _
                         & " WHERE CondPag_Item = 1" _
                         & " Group by Empresa_Temp, CodForn_Item, Cotacao_Temp, Insumo_Temp, QtdeCot_Item" _
                         & " Having Sum(Qtde_temp) < QtdeCot_item And Sum(QtdeCot_temp) = Sum(Qtde_temp)" _
                         & " Order by Cotacao_Temp, Insumo_Temp, Empresa_Temp, CodForn_Item"
            ' Check 42 returns the SQL of UAUObras.RetornaSQLContratoVincPorItemIncos with fixed
            ' arguments, wrapped and ordered; strObrasSel is not passed.
            Case 42
                ' The builder's text sits between vbCrLf line breaks inside the derived table, so
                ' a trailing line comment in it cannot swallow the closing parenthesis.
                strSQL = " SELECT * FROM ( " & vbCrLf & Talledex.UAU.Obras.MobileIntegration.Utilitarios.UAUObras.RetornaSQLContratoVincPorItemIncos(0, "", 0, "", False, False, 0, "", "", "", 0, 0, True) & vbCrLf & " ) Tabela " & vbCrLf &
                    " ORDER BY Empresa_itsi, Obra_itsi, Contrato_itsi, Item_itsi "
            ' Check 43 lists processes of stock types that still have open stock or issues.
            Case 43
                ' TipoDoc labels each process with its type number and name. The same CASE appears
                ' again in the second half of the UNION, so both halves must list the same types.
                strSQL = " SELECT * INTO #temp FROM (" _
                              & "SELECT Empresa_proc, Dados_Proc.Num_Proc, Dados_Proc.Obra_Proc, " & vbCrLf _
                              & "        Dados_Proc.Contrato_Proc, Dados_Proc.NumCot_Proc, " & vbCrLf _
                              & "        Dados_Proc.OrdemCompra_Proc, Dados_Proc.CodMed_Proc, Dados_Proc.Data_Proc, " & vbCrLf _
                              & "        CASE WHEN Dados_Proc.TipoDoc_Proc = 0 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Cotação' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 1 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Processo de Pagamento' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 2 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Compra Rápida' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 3 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Processo Vinculado' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 4 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Processo Transporte' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 5 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Processo Interno' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 6 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Folha' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 7 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Medição' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 8 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Cotação sem Estoque' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 9 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Inicialização de Estoque' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 10 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Acomp. Entr. s/ Estoque' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 11 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Compra de Patrimônio' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 12 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Manutenção de Patrimônio' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 13 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Adiantamento de Caixa de Obra' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 14 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Repasse de Aluguel' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 15 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Comissão' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 16 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Retenção Contratual' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 17 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Distrato de Venda' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 18 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Módulo Folha de Pagamento' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 20 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Adiantamento de Comissão' " & vbCrLf _
                              & "          WHEN Dados_Proc.TipoDoc_Proc = 29 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Integração folha de pagamento' " & vbCrLf _
                              & "          END  As TipoDoc " & vbCrLf



                ' The first half joins stock rows with Status_Est = 0 and leaves the WHERE open
                ' for the optional obra filter.
                strSQL = strSQL &
                    " FROM Dados_Proc " & vbCrLf _
                    & " INNER JOIN FEstoque ON Dados_Proc.Empresa_proc = FEstoque.Empresa_est " & vbCrLf _
                         & "   AND Dados_Proc.Obra_Proc = FEstoque.Obra_Est " & vbCrLf _
                         & "    AND Dados_Proc.Num_Proc = FEstoque.NumProc_Est " & vbCrLf _
                         & "    /*Filtrando por aqueles que estão com status acompanhados*/ " & vbCrLf _
                         & "    AND FEstoque.Status_Est = 0 " & vbCrLf _
                         & " WHERE " & vbCrLf

                '' Verificando se foi selecionado uma ou mais obras
                If Trim(strObrasSel) <> "" Then
                    ' The filter is followed by AND so the type conditions that come next complete
                    ' the WHERE with or without it.
                    strSQL = strSQL & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_proc", "Obra_Proc") & " AND "
                End If


                ' Types 0, 2, 8, 10 and 11 only, with at least one parcel not in status 2 whose
                ' conf is Null or has no Q.
                strSQL = strSQL & " ( " & vbCrLf _
                         & "       Dados_Proc.TipoDoc_Proc = 0 " & vbCrLf _
                         & "       OR Dados_Proc.TipoDoc_Proc = 2 " & vbCrLf _
                         & "       OR Dados_Proc.TipoDoc_Proc = 8 " & vbCrLf _
                         & "       OR Dados_Proc.TipoDoc_Proc = 10 " & vbCrLf _
                         & "       OR Dados_Proc.TipoDoc_Proc = 11 " & vbCrLf _
                         & "       ) " & vbCrLf _
                         & "    AND EXISTS ( " & vbCrLf _
                         & "             SELECT * " & vbCrLf _
                         & "             FROM Parc_Proc " & vbCrLf _
                         & "             WHERE Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc " & vbCrLf _
                         & "                AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc " & vbCrLf _
                         & "                AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc " & vbCrLf _
                         & "                AND ( " & vbCrLf _
                         & "                   Parc_Proc.Conf_Proc NOT LIKE '%Q%' " & vbCrLf _
                         & "                   OR Parc_Proc.Conf_Proc IS NULL " & vbCrLf _
                         & "                   ) " & vbCrLf _
                         & "                AND Parc_Proc.StatusParc_proc <> 2 " & vbCrLf _
                         & "          ) " & vbCrLf
                ' Grouping gives one row per process. The second half finds the same kind of
                ' processes through Saida instead of FEstoque, and the UNION, matching columns by
                ' position, removes a process that is found both ways.
                strSQL = strSQL & " GROUP BY Empresa_proc, Dados_Proc.Num_Proc, Dados_Proc.Obra_Proc, " & vbCrLf _
                         & "        Dados_Proc.Data_Proc, Dados_Proc.TipoDoc_Proc, Dados_Proc.Contrato_Proc, Dados_Proc.NumCot_Proc, " & vbCrLf _
                         & "        Dados_Proc.OrdemCompra_Proc , Dados_Proc.CodMed_Proc " & vbCrLf _
                         & " /*Buscando os processos que não controlam estoque*/ " & vbCrLf _
                         & " UNION " & vbCrLf _
                         & " SELECT Empresa_proc, Dados_Proc.Num_Proc, Dados_Proc.Obra_Proc, " & vbCrLf _
                         & "        Dados_Proc.Contrato_Proc, Dados_Proc.NumCot_Proc, " & vbCrLf _
                         & "        Dados_Proc.OrdemCompra_Proc, Dados_Proc.CodMed_Proc,Dados_Proc.Data_Proc, " & vbCrLf _
                         & "        CASE WHEN Dados_Proc.TipoDoc_Proc = 0 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Cotação' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 1 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Processo de Pagamento' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 2 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Compra Rápida' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 3 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Processo Vinculado' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 4 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Processo Transporte' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 5 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Processo Interno' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 6 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Folha' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 7 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Medição' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 8 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Cotação sem Estoque' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 9 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Inicialização de Estoque' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 10 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Acomp. Entr. s/ Estoque' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 11 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Compra de Patrimônio' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 12 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Manutenção de Patrimônio' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 13 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Adiantamento de Caixa de Obra' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 14 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Repasse de Aluguel' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 15 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Comissão' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 16 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Retenção Contratual' " & vbCrLf
                strSQL = strSQL _
                         & "         WHEN Dados_Proc.TipoDoc_Proc = 17 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Distrato de Venda' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 18 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Módulo Folha de Pagamento' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 20 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Adiantamento de Comissão' " & vbCrLf _
                         & "          WHEN Dados_Proc.TipoDoc_Proc = 29 THEN CAST(Dados_Proc.TipoDoc_Proc AS VARCHAR) + ' - Integração folha de pagamento' " & vbCrLf _
                         & "        END  As TipoDoc " & vbCrLf _
                         & " FROM Dados_Proc " & vbCrLf _
                         & " INNER JOIN Saida ON Dados_Proc.Empresa_proc = Saida.Empresa_sai " & vbCrLf _
                         & "    AND Dados_Proc.Obra_Proc = Saida.Obra_sai " & vbCrLf _
                         & "    AND Dados_Proc.Num_Proc = Saida.NumProc_sai " & vbCrLf _
                         & " WHERE " & vbCrLf

                '' Verificando se foi selecionado uma ou mais obras
                If Trim(strObrasSel) <> "" Then
                    ' Same obra filter for the second half.
                    strSQL = strSQL & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_proc", "Obra_Proc") & " AND "
                End If

                strSQL = strSQL & " ( " & vbCrLf _
                         & "       Dados_Proc.TipoDoc_Proc = 0 " & vbCrLf _
                         & "       OR Dados_Proc.TipoDoc_Proc = 2 " & vbCrLf _
                         & "       OR Dados_Proc.TipoDoc_Proc = 8 " & vbCrLf _
                         & "       OR Dados_Proc.TipoDoc_Proc = 10 " & vbCrLf _
                         & "       OR Dados_Proc.TipoDoc_Proc = 11 " & vbCrLf _
                         & "       ) " & vbCrLf _
                         & "    AND EXISTS ( " & vbCrLf _
                         & "             SELECT * " & vbCrLf _
                         & "             FROM Parc_Proc " & vbCrLf _
                         & "             WHERE Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc " & vbCrLf _
                         & "                AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc " & vbCrLf _
                         & "                AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc " & vbCrLf _
                         & "                AND ( " & vbCrLf _
                         & "                   Parc_Proc.Conf_Proc NOT LIKE '%Q%' " & vbCrLf _
                         & "                   OR Parc_Proc.Conf_Proc IS NULL " & vbCrLf
                ' Same parcel rule as the first half; the closing parenthesis ends the derived
                ' table that SELECT INTO reads.
                strSQL = strSQL & "                   ) " & vbCrLf _
                         & "                AND Parc_Proc.StatusParc_proc <> 2 " & vbCrLf _
                         & "          ) " & vbCrLf _
                         & " GROUP BY Empresa_proc, Dados_Proc.Num_Proc, Dados_Proc.Obra_Proc, " & vbCrLf _
                         & "        Dados_Proc.Data_Proc, Dados_Proc.TipoDoc_Proc, Dados_Proc.Contrato_Proc, Dados_Proc.NumCot_Proc, " & vbCrLf _
                         & "        Dados_Proc.OrdemCompra_Proc , Dados_Proc.CodMed_Proc " & vbCrLf _
                         & " /*Ordenando decrescente*/ " & vbCrLf _
                         & " ) AS TABELA " & vbCrLf

                objDal.ExecuteSql(strSQL)

                ' Newest processes come first in the returned read.
                strSQL = " SELECT * FROM #temp ORDER BY data_proc DESC"

            ' Check 44 lists SI months that still hold value not issued from stock while the
            ' planning month is closed.
            Case 44 ''SI-Planejamento possui saldo de estoque e mês fechado
                ' For each process item, SI value is summed per planning month at two decimals and
                ' reduced by the value of controlled issues whose requisition lines carry the same
                ' month. For example, SIs of 500.00 and issues of 320.00 leave 180.00.
                strSQL = " SELECT * INTO #temp FROM (SELECT TabSaldoEstoque.Empresa_itsi, TabSaldoEstoque.Obra_itsi, TabSaldoEstoque.NumProc_itsi, TabSaldoEstoque.InsumoProc_itsi, TabSaldoEstoque.PLMes_itsi " & vbCrLf _
                      & " FROM ( " & vbCrLf _
                         & "     /*Buscando as SIs que foram, somando os valores por meses, subtraindo as Aplicações*/ " & vbCrLf _
                         & "          SELECT ItemProcSI2.Empresa_itsi, " & vbCrLf _
                         & "                 ItemProcSI2.Obra_itsi, " & vbCrLf _
                         & "                 ItemProcSI2.NumProc_itsi, " & vbCrLf _
                         & "                 ItemProcSI2.InsumoProc_itsi, " & vbCrLf _
                         & "                 ItemProcSI2.PLMes_itsi, " & vbCrLf _
                         & "                 ( " & vbCrLf _
                         & "                     SUM( " & vbCrLf _
                         & "                         CAST( " & vbCrLf _
                         & "                             (ItemProcSI2.Qtde_itsi * ItemProcSI2.Preco_itsi) AS  " & vbCrLf _
                         & "                             NUMERIC(18, 2) " & vbCrLf _
                         & "                         ) " & vbCrLf _
                         & "                     ) - COALESCE( " & vbCrLf _
                         & "                         ( " & vbCrLf _
                         & "                             SELECT CAST( " & vbCrLf _
                         & "                                        SUM(Saida.Qtde_sai * Saida.ValPrecoUnit_sai)  " & vbCrLf _
                         & "                                        AS NUMERIC(18, 2) " & vbCrLf _
                         & "                                    )  " & vbCrLf _
                         & "                             FROM Saida " & vbCrLf _
                         & "                             INNER JOIN ( " & vbCrLf _
                         & "                                      SELECT Requisicoes.Empresa_req, " & vbCrLf _
                         & "                                             Requisicoes.NumRequisicao_req, " & vbCrLf _
                         & "                                             Requisicoes.Obra_req, " & vbCrLf _
                         & "                                             ItensRequisicoes.MESPL_IREQ " & vbCrLf _
                         & "                                      FROM Requisicoes " & vbCrLf _
                         & "                                      INNER JOIN ItensRequisicoes " & vbCrLf _
                         & "                                         ON  ItensRequisicoes.Empresa_ireq =  " & vbCrLf _
                         & "                                             Requisicoes.Empresa_req " & vbCrLf _
                         & "                                         AND ItensRequisicoes.NumRequisicao_ireq =  " & vbCrLf _
                         & "                                             Requisicoes.NumRequisicao_req " & vbCrLf _
                         & "                                      GROUP BY Requisicoes.Empresa_req, Requisicoes.NumRequisicao_req, Requisicoes.Obra_req, ItensRequisicoes.MESPL_IREQ " & vbCrLf _
                         & "                                  ) AS TabReq " & vbCrLf _
                         & "                                ON  TabReq.Empresa_req = Saida.Empresa_sai " & vbCrLf _
                         & "                                AND TabReq.Obra_req = Saida.Obra_sai " & vbCrLf _
                         & "                                AND TabReq.NumRequisicao_req = Saida.NumRequisicao_Sai " & vbCrLf _
                         & "                             WHERE  Saida.Empresa_sai = ItemProcSI2.Empresa_itsi " & vbCrLf _
                         & "                                AND Saida.Obra_sai = ItemProcSI2.Obra_itsi " & vbCrLf _
                         & "                                AND Saida.NumProc_sai = ItemProcSI2.NumProc_itsi " & vbCrLf _
                         & "                                AND Saida.Ins_sai = ItemProcSI2.InsumoProc_itsi " & vbCrLf _
                         & "                                AND TabReq.MESPL_IREQ = ItemProcSI2.PLMes_itsi " & vbCrLf _
                         & "                         ), " & vbCrLf _
                         & "                         0 " & vbCrLf _
                         & "                     ) " & vbCrLf _
                         & "                 ) AS SaldoEstoque " & vbCrLf _
                         & "          FROM Itens_Proc " & vbCrLf _
                         & "          INNER JOIN ItemProcSI AS ItemProcSI2 " & vbCrLf _
                         & "           ON  ItemProcSI2.Empresa_itsi = Itens_Proc.Empresa_item " & vbCrLf _
                         & "           AND ItemProcSI2.NumProc_itsi = Itens_Proc.NumProc_Item " & vbCrLf _
                         & "           AND ItemProcSI2.Obra_itsi = Itens_Proc.ObraProc_Item " & vbCrLf _
                         & "           AND ItemProcSI2.InsumoProc_itsi = Itens_Proc.CodInsProc_Item " & vbCrLf
                ''Filtrando a Obra

                If Trim(strObrasSel) <> "" Then
                    ' When obras are selected, Fn_ListEmpObr restricts the process items before
                    ' the sums are computed.
                    strSQL = strSQL & " INNER JOIN (SELECT * FROM Fn_ListEmpObr ('" & Replace(strObrasSel, "'", "''") & "', ',' )) AS EmpObr " _
                             & "                    ON Itens_Proc.Empresa_item = EmpObr.Empresa " _
                             & "                    AND Itens_Proc.ObraProc_Item = EmpObr.Obra " & vbCrLf
                End If

                ' HAVING keeps only months with a positive remainder; 180.00 passes, while 0 or a
                ' negative value drops the month.
                strSQL = strSQL & "           GROUP BY ItemProcSI2.Empresa_itsi, ItemProcSI2.Obra_itsi, ItemProcSI2.NumProc_itsi, ItemProcSI2.InsumoProc_itsi, ItemProcSI2.PLMes_itsi " & vbCrLf _
                         & "     /*HAVING funcionará como um filtro, onde retirará as SIs(Mês) que ja foram todas aplicadas*/ " & vbCrLf _
                         & "          HAVING ( " & vbCrLf _
                         & "                     SUM( " & vbCrLf _
                         & "                         CAST( " & vbCrLf _
                         & "                             (ItemProcSI2.Qtde_itsi * ItemProcSI2.Preco_itsi) AS  " & vbCrLf _
                         & "                             NUMERIC(18, 2) " & vbCrLf _
                         & "                         ) " & vbCrLf _
                         & "                     ) - COALESCE( " & vbCrLf _
                         & "                         ( " & vbCrLf _
                         & "                             SELECT CAST( " & vbCrLf
                strSQL = strSQL & "                                        SUM(Saida.Qtde_sai * Saida.ValPrecoUnit_sai)  " & vbCrLf _
                         & "                                        AS NUMERIC(18, 2) " & vbCrLf _
                         & "                                    )  " & vbCrLf _
                         & "                             FROM Saida " & vbCrLf _
                         & "                             INNER JOIN ( " & vbCrLf _
                         & "                                      SELECT Requisicoes.Empresa_req, Requisicoes.NumRequisicao_req, Requisicoes.Obra_req, ItensRequisicoes.MESPL_IREQ " & vbCrLf _
                         & "                                      FROM Requisicoes " & vbCrLf _
                         & "                                      INNER JOIN ItensRequisicoes " & vbCrLf _
                         & "                                         ON  ItensRequisicoes.Empresa_ireq =  Requisicoes.Empresa_req" & vbCrLf _
                         & "                                         AND ItensRequisicoes.NumRequisicao_ireq = Requisicoes.NumRequisicao_req " & vbCrLf _
                         & "                                     GROUP BY Requisicoes.Empresa_req, Requisicoes.NumRequisicao_req, Requisicoes.Obra_req, ItensRequisicoes.MESPL_IREQ " & vbCrLf _
                         & "                                  ) AS TabReq" & vbCrLf _
                         & "                                ON  TabReq.Empresa_req = Saida.Empresa_sai " & vbCrLf _
                         & "                                AND TabReq.Obra_req = Saida.Obra_sai " & vbCrLf _
                         & "                                AND TabReq.NumRequisicao_req = Saida.NumRequisicao_Sai " & vbCrLf _
                         & "                             WHERE  Saida.Empresa_sai = ItemProcSI2.Empresa_itsi " & vbCrLf _
                         & "                                AND Saida.Obra_sai = ItemProcSI2.Obra_itsi " & vbCrLf _
                         & "                                AND Saida.NumProc_sai = ItemProcSI2.NumProc_itsi " & vbCrLf _
                         & "                                AND Saida.Ins_sai = ItemProcSI2.InsumoProc_itsi " & vbCrLf _
                         & "                                AND TabReq.MESPL_IREQ = ItemProcSI2.PLMes_itsi " & vbCrLf _
                         & "                         ), " & vbCrLf _
                         & "                         0 " & vbCrLf _
                         & "                     ) " & vbCrLf _
                         & "                 ) > 0 " & vbCrLf _
                         & "      ) AS TabSaldoEstoque " & vbCrLf _
                         & " /*Relacionando com O FECHAMENTO DO MÊS*/ " & vbCrLf _
                         & " INNER JOIN Volta " & vbCrLf _
                         & "  ON  Volta.Empresa_vo = TabSaldoEstoque.Empresa_itsi " & vbCrLf _
                         & "  AND Volta.Obra_vo = TabSaldoEstoque.Obra_itsi " & vbCrLf _
                         & "  AND Volta.Mes_vo = TabSaldoEstoque.PLMes_itsi " & vbCrLf

                ' Volta.Status_vo = 1 marks the closed month; months with no such Volta row are
                ' excluded.
                strSQL = strSQL & " AND Volta.Status_vo = 1 " & vbCrLf

                ''Filtrando a Obra
                If Trim(strObrasSel) <> "" Then
                    ' The obra filter is applied again outside the derived table.
                    strSQL = strSQL & " INNER JOIN (SELECT * FROM Fn_ListEmpObr ('" & Replace(strObrasSel, "'", "''") & "', ',' )) AS EmpObr " _
                             & "                    ON TabSaldoEstoque.Empresa_itsi = EmpObr.Empresa " _
                             & "                    AND TabSaldoEstoque.Obra_itsi = EmpObr.Obra " & vbCrLf
                End If

                ' The process insumo must still have a FEstoque row with stock control.
                strSQL = strSQL & "  /*Filtrando somente o que ainda existe em estoque*/ " & vbCrLf _
                         & " WHERE  EXISTS ( " & vbCrLf _
                         & "            SELECT * " & vbCrLf _
                         & "            FROM FEstoque " & vbCrLf _
                         & "            WHERE  FEstoque.Empresa_est = TabSaldoEstoque.Empresa_itsi " & vbCrLf _
                         & "              AND Festoque.Obra_Est = TabSaldoEstoque.Obra_itsi " & vbCrLf _
                         & "              AND FEstoque.Ins_est = TabSaldoEstoque.InsumoProc_itsi " & vbCrLf _
                         & "              AND FEstoque.NumProc_Est = TabSaldoEstoque.NumProc_itsi " & vbCrLf _
                         & "              AND FEstoque.ControlaEst_est = 1 " & vbCrLf _
                         & "        ) " & vbCrLf
                ' Grouping gives one row per SI month.
                strSQL = strSQL & " GROUP BY TabSaldoEstoque.Empresa_itsi, TabSaldoEstoque.Obra_itsi, TabSaldoEstoque.NumProc_itsi, TabSaldoEstoque.InsumoProc_itsi, TabSaldoEstoque.PLMes_itsi) AS TABELA"

                objDal.ExecuteSql(strSQL)

                strSQL = " SELECT * FROM #temp ORDER BY plmes_itsi DESC "

            ' Check 46 first changes data: it copies each process's quotation number into its
            ' contract advances, and then lists advances that are not linked.
            Case 46 ''AdiantamentoContrato do Item de Contrato vinculado por Adiantamento de Contrato

                ' TabInner pairs processes that have a quotation (from Dados_Proc and ContasPagas)
                ' with quotation items that have a service contract and stage 5. The EXISTS keeps
                ' only pairs whose advance currently holds a different quotation number, Null
                ' taken as 0. The UPDATE then sets NumCot_AdCont for the advances matched on
                ' empresa, contract, obra and process.
                strSqlInsert = " UPDATE AdiantamentoContrato" _
                               & " SET    AdiantamentoContrato.NumCot_AdCont = TabInner.Cotacao" _
                               & " FROM   AdiantamentoContrato ADCONT" _
                               & "        INNER JOIN (" _
                               & "                 SELECT *" _
                               & "                 FROM   (" _
                               & "                            /*Busco os processos que tem cotação. Tanto em contas a pagar, quanto em contas pagas*/" _
                               & "                            SELECT Empresa_proc AS Emp," _
                               & "                                   Obra_Proc AS Obra," _
                               & "                                   Num_Proc AS Processo," _
                               & "                                   NumCot_Proc AS Cotacao," _
                               & "                                   Contrato_Proc AS ContServico" _
                               & "                            FROM   Dados_Proc" _
                               & "                            WHERE  NumCot_Proc > 0" _
                               & "                            GROUP BY" _
                               & "                                   Empresa_proc," _
                               & "                                   Obra_Proc," _
                               & "                                   Num_Proc," _
                               & "                                   NumCot_Proc," _
                               & "                                   Contrato_Proc " _
                               & "                            UNION      " _
                               & "                            SELECT Empresa_pag AS Emp," _
                               & "                                   ObraProc_Pag AS Obra," _
                               & "                                   NumProc_Pag AS Processo," _
                               & "                                   NumCot_Pag AS Cotacao," _
                               & "                                   Contrato_Pag AS ContServico" _
                               & "                            FROM   ContasPagas" _
                               & "                            WHERE  NumCot_Pag > 0" _
                               & "                            GROUP BY" _
                               & "                                   Empresa_pag," _
                               & "                                   ObraProc_Pag," _
                               & "                                   NumProc_Pag," _
                               & "                                   NumCot_Pag," _
                               & "                                   Contrato_Pag" _
                               & "                        ) TabelaProcs" _
                               & "                        /*Faço junção destes processos com Itens de Cotacao que são Adiantamentos de Contrato e que estejam com as compras já fechadas */" _
                               & "                        INNER JOIN (" _
                               & "                                 SELECT Empresa_temp," _
                               & "                                        Obra_temp," _
                               & "                                        Cotacao_temp," _
                               & "                                        NumContServico_temp," _
                               & "                                        Estagio_temp" _
                               & "                                 FROM   ItensCot_temp" _
                               & "                                        INNER JOIN Cotacao" _
                               & "                                             ON  Empresa_cot = Empresa_temp" _
                               & "                                             AND Num_cot = Cotacao_temp" _
                               & "                                 WHERE  NumContServico_temp > 0" _
                               & "                                        AND Cotacao_temp > 0" _
                               & "                                        AND Estagio_temp = 5" _
                               & "                                 GROUP BY" _
                               & "                                        Empresa_temp," _
                               & "                                        Obra_temp," _
                               & "                                        Cotacao_temp," _
                               & "                                        NumContServico_temp," _
                               & "                                        Estagio_temp" _
                               & "                             ) TabelaCot" _
                               & "                             ON  TabelaProcs.Emp = Empresa_temp" _
                               & "                             AND TabelaProcs.Obra = Obra_temp" _
                               & "                             AND TabelaProcs.Cotacao = Cotacao_temp" _
                               & "                                 /*Retorno os itens de pedido que não estão em contrato de serviços e materias como Adiantamento*/" _
                               & "                 WHERE  EXISTS (" _
                               & "                            SELECT Empresa_AdCont," _
                               & "                                   Contrato_AdCont," _
                               & "                                   Obra_AdCont," _
                               & "                                   NumProc_AdCont," _
                               & "                                   NumCot_AdCont" _
                               & "                            FROM   AdiantamentoContrato" _
                               & "                            WHERE  Empresa_AdCont = Empresa_temp" _
                               & "                                   AND Obra_AdCont = Obra_temp" _
                               & "                                   AND Contrato_AdCont = NumContServico_temp" _
                               & "                                   AND NumProc_AdCont = Processo" _
                               & "                                   AND COALESCE(NumCot_AdCont, 0) <> COALESCE(Cotacao, 0)" _
                               & "                            GROUP BY" _
                               & "                                   Empresa_AdCont," _
                               & "                                   Contrato_AdCont," _
                               & "                                   Obra_AdCont," _
                               & "                                   NumProc_AdCont," _
                               & "                                   NumCot_AdCont" _
                               & "                        )" _
                               & "             )TabInner" _
                               & "             ON  adcont.Empresa_AdCont = tabInner.Emp" _
                               & "             AND adcont.Contrato_AdCont = tabInner.NumContServico_temp" _
                               & "             AND adcont.Obra_AdCont = tabinner.Obra" _
                               & "             AND adcont.NumProc_AdCont = tabinner.Processo"
                ' Runs the UPDATE before the listing query is built, so the listing already sees
                ' the new quotation numbers.
                objDal.ExecuteSql(strSqlInsert)

                ' Returned directly from RetornaSQLProcsAdiantNaoVinc, without #temp.
                strSQL = RetornaSQLProcsAdiantNaoVinc(0, "", 0, True, False)

            ' Check 47 lists contracts missing the paying or invoicing empresa.
            Case 47 ''Contratos sem Empresa que Paga e Fatura
                ' Contracts are joined to their person, empresa and obra so that the obra's own
                ' paying and invoicing companies appear alongside for comparison.
                strSQL = " SELECT * INTO #temp FROM (" _
                         & " SELECT DISTINCT Empresa_cont, Desc_emp, Obra_cont, Cod_cont, DtInicio_cont, DtFim_cont" _
                         & " , Situacao_cont, TipoCont_cont, EmpPaga_cont, EmpFatura_cont, CodPes_cont, Pessoas.nome_pes" _
                         & " , Obras.descr_obr, Obras.EmpFatura_obr, Obras.EmpPaga_obr" _
                         & " From Contratos" _
                         & " INNER JOIN Pessoas ON Contratos.CodPes_cont = Pessoas.cod_pes" _
                         & " INNER JOIN Empresas ON Contratos.Empresa_cont = Empresas.Codigo_emp" _
                         & " INNER JOIN Obras ON Obras.Empresa_obr = Empresas.Codigo_emp AND Obras.cod_obr = Contratos.Obra_cont"

                ''Filtrando as Obras
                If Trim(strObrasSel) <> "" Then
                    ' Quotes in the obra list are doubled because it is placed inside a SQL string
                    ' literal.
                    strSQL = strSQL & " INNER JOIN (SELECT * FROM Fn_ListEmpObr ('" & Replace(strObrasSel, "'", "''") & "', ',' )) AS EmpObr " _
                             & "                    ON Contratos.Empresa_cont = EmpObr.Empresa " _
                             & "                    AND Contratos.Obra_cont = EmpObr.Obra " & vbCrLf
                End If

                ' Only TipoCont_cont = 1 contracts with either company Null.
                strSQL = strSQL & " WHERE TipoCont_cont = 1 AND (EmpPaga_cont IS NULL OR EmpFatura_cont IS NULL) "
                strSQL = strSQL & " ) AS TABELA"
                objDal.ExecuteSql(strSQL)

                strSQL = "SELECT * FROM #temp"

            ' Check 48 lists insumo prices that vary within the same month in CompIns.
            Case 48 ''Preços diferentes dos insumos na Cincos para o mesmo mês
                If Trim(strObrasSel) <> "" Then
                    ' The filter starts with AND because it follows the Tipo_ins/Encargo_ins
                    ' condition.
                    strWhere = " AND " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_cins", "Obra_cins") & " "
                End If

                ' cont is 1 when another CompIns row of the same empresa, obra, insumo and month
                ' has a different price, and Null otherwise. DISTINCT makes the scalar subquery
                ' return at most one row even when several prices differ.
                strSQL = " SELECT * FROM (" _
                         & "  SELECT compins.Empresa_cins, Obra_cins, ins_cins, compins.Mes_cins, preco_cins " _
                         & " , (SELECT distinct 1 FROM CompIns ci WHERE ci.Empresa_cins = CompIns.Empresa_cins AND ci.Obra_cins = CompIns.Obra_cins " _
                         & "        AND ci.Ins_cins = CompIns.Ins_cins AND ci.Mes_cins = CompIns.Mes_cins AND ci.preco_cins <> CompIns.preco_cins) AS cont " _
                    & "    FROM CompIns" & _
                                " INNER JOIN Insumos ON Insumos.Empresa_ins = CompIns.Empresa_cins AND Insumos.Obra_ins = CompIns.Obra_cins And Insumos.Cod_ins = CompIns.Ins_cins "

                ' Only Tipo_ins = 1 insumos with Encargo_ins = 0 are read.
                strSQL = strSQL & " WHERE Tipo_ins = 1 And Encargo_ins = 0 "
                strSQL = strSQL & strWhere
                ' Each differing price appears once per empresa, obra, insumo and month; prices 10
                ' and 12 in one month give two rows.
                strSQL = strSQL & " ) AS TAB " & _
                         " WHERE TAB.cont IS NOT NULL " & _
                         " GROUP BY TAB.Empresa_cins, TAB.Obra_cins, TAB.ins_cins, TAB.Mes_cins, TAB.preco_cins, TAB.cont "

                ' The result is materialised into #temp and read back ordered by key, month and
                ' price.
                strSQL = "SELECT * INTO #temp FROM ( " & strSQL & " )AS Tabela"

                objDal.ExecuteSql(strSQL)

                strSQL = " SELECT * FROM #temp  ORDER BY empresa_cins, obra_cins, ins_cins, mes_cins, preco_cins"

            ' Check 49 lists measurement follow-up quantities that do not fit the contract's
            ' number of quantity decimals.
            Case 49 ''AcompExecContrato com problema no arredondamento das casas decimais
                strWhere = ""
                If Trim(strObrasSel) <> "" Then
                    strWhere = " AND " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_aec", "Obra_cont") & " "
                End If

                ' STR rounds Qtde_aec to CasaDecQtde_Cont decimals as text, and the comparison
                ' with the numeric column converts that text back to a number. For example, 1.237
                ' with 2 decimals gives 1.24, which differs, so the row is listed; 1.24 stays out.
                strSQL = "SELECT STR(aec.Qtde_aec, 20, CasaDecQtde_Cont) Qtde_Formatada, aec.Qtde_aec, CasaDecQtde_Cont  " & vbCrLf _
                            & ", Empresa_aec, Obra_cont, Contrato_aec, Cod_aec " & vbCrLf _
                            & " FROM   AcompExecContrato aec " & vbCrLf _
                            & "       INNER JOIN Contratos c " & vbCrLf _
                            & "            ON  c.Empresa_cont = aec.Empresa_aec " & vbCrLf _
                            & "            AND c.Cod_cont = aec.Contrato_aec " & vbCrLf _
                         & " Where STR(aec.Qtde_aec, 20, CasaDecQtde_Cont) <> aec.Qtde_aec" & strWhere

                strSQL = "SELECT * INTO #temp FROM ( " & strSQL & " )AS Tabela"

                objDal.ExecuteSql(strSQL)

                strSQL = " SELECT * FROM #temp " & _
                         " Order by empresa_aec, obra_cont, contrato_aec, cod_aec"

            ' Check 50 lists contracts whose planning rows belong to another obra.
            Case 50 'Contratos Planejados com Obra Diferente
                strWhere = ""
                If Trim(strObrasSel) <> "" Then
                    strWhere = " AND " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_cont", "Obra_cont") & " "
                End If

                ' One row per ContratoPl row whose obra differs from the contract's obra.
                strSQL = "SELECT Empresa_cont, Cod_cont , Obra_cont, Obra_ContPl " & vbCrLf _
                        & "FROM contratos " & vbCrLf _
                        & " INNER JOIN ContratoPl cp " & vbCrLf _
                        & " ON cp.Empresa_ContPl = contratos.Empresa_cont AND cp.CodCont_ContPl = contratos.Cod_cont       " & vbCrLf _
                        & " WHERE contratos.Obra_cont <> cp.Obra_ContPl " & vbCrLf _
                        & strWhere

                strSQL = "SELECT * INTO #temp FROM ( " & strSQL & " )AS Tabela"

                objDal.ExecuteSql(strSQL)

                strSQL = " SELECT * FROM #temp " & _
                         " Order by empresa_cont, cod_cont"

            ' Check 51 prepares rows for advance links that are missing.
            Case 51 '' RETORNAR MOVIMENTACAO PARA SOBRE SUPORTE RESOLVER ERRO EM TABELA FISICA
                strWhere = ""
                If Trim(strObrasSel) <> "" Then
                    strWhere = " AND " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_AdSi", "Obra_AdSi") & " "
                End If

                ' Each row has a fixed 'SUPORTE' user, the current time formatted by
                ' FormatarDataBD, and a tipo text equal to a table name, AdContSiMed or AdContSi.
                ' The join chain goes from measurement-advance link to advance, its AdContSi rows,
                ' the matching contract SI, the contract item and the measurement item of that
                ' service.
                strSQL = " SELECT Empresa_ItSi, Obra_ItSi, Contrato_ItSi, CodMed_AdMed, Serv_itens, Produto_ItSi, " & vbCrLf _
                    & " ContratoPl_ItSi, ItemPl_ItSi, Serv_ItSi, Ins_ItSi, Item_ItSi, Valor_AdMed, " & vbCrLf _
                    & "'SUPORTE' as Usuario, " & Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(Now, False) & " as Data, " & vbCrLf _
                    & "Num_AdSi, NumAd_AdSi, 'AdContSiMed' as tipo " & vbCrLf _
                  & " FROM VincAdiantMedicao " & vbCrLf _
                    & "      INNER JOIN AdiantamentoContrato " & vbCrLf _
                    & "        ON Empresa_AdCont = Empresa_AdMed " & vbCrLf _
                    & "        AND Contrato_AdCont = Contrato_AdMed " & vbCrLf _
                    & "        AND Num_AdCont = NumAdiant_AdMed " & vbCrLf _
                    & "      INNER JOIN AdContSi " & vbCrLf _
                    & "        ON Empresa_AdSi = Empresa_AdCont " & vbCrLf _
                    & "        AND NumContrato_AdSi = Contrato_AdCont " & vbCrLf _
                    & "        AND NumAd_AdSi = Num_AdCont " & vbCrLf _
                    & "      INNER JOIN ItensContSi " & vbCrLf _
                    & "        ON Empresa_ItSi = Empresa_AdSi " & vbCrLf _
                    & "        AND Contrato_ItSi = NumContrato_AdSi " & vbCrLf _
                    & "        AND Item_ItSi = ItemCont_AdSi " & vbCrLf _
                    & "        AND Obra_ItSi = Obra_AdSi " & vbCrLf _
                    & "        AND Ins_ItSi = InsumoPL_AdSi " & vbCrLf _
                    & "        AND Serv_ItSi = Comp_AdSi " & vbCrLf _
                    & "        AND ItemPl_ItSi = Item_AdSi " & vbCrLf _
                    & "        AND Produto_ItSi = Prod_AdSi " & vbCrLf _
                    & "        AND ContratoPl_ItSi = Contrato_AdSi " & vbCrLf _
                    & "      INNER JOIN ItensContrato " & vbCrLf _
                    & "        ON Empresa_itens = Empresa_ItSi " & vbCrLf _
                    & "        AND Contrato_itens = Contrato_ItSi " & vbCrLf
                ' The first part keeps measurement-advance links that have no AdContSiMed row for
                ' the same empresa, obra, contract, measurement and advance; strWhere applies to
                ' this part only.
                strSQL = strSQL & " AND Item_itens = Item_ItSi " & vbCrLf _
                    & "      INNER JOIN ItensMedicao " & vbCrLf _
                    & "        ON  Empresa_Item  = VincAdiantMedicao.Empresa_AdMed " & vbCrLf _
                    & "        AND Contrato_Item = VincAdiantMedicao.Contrato_AdMed " & vbCrLf _
                    & "        and CodMed_Item = VincAdiantMedicao.CodMed_AdMed " & vbCrLf _
                    & "        AND Ins_Item = ItensContrato.Serv_itens " & vbCrLf _
                  & " WHERE  (SELECT COUNT(1) from AdContSiMed " & vbCrLf _
                        & "        Where Empresa_AdSiMed = Empresa_AdMed " & vbCrLf _
                        & "             AND Obra_AdSiMed = Obra_AdSi " & vbCrLf _
                        & "             AND Contrato_AdSiMed = Contrato_AdMed " & vbCrLf _
                        & "             AND CodMed_AdSiMed = CodMed_AdMed " & vbCrLf _
                        & "             AND NumAdiantVinc_AdSiMed = NumAdiant_AdMed) = 0 " & vbCrLf _
                  & strWhere
                ' The second part adds AdContSi rows with no contract item (Null or 0) whose
                ' contract has ItensContSi rows in the same obra. The constants 0 and '' fill the
                ' columns so both parts line up by position, and UNION ALL keeps duplicates.
                strSQL = strSQL & vbCrLf & " UNION ALL" & vbCrLf _
                    & "SELECT Empresa_adSi, Obra_adSi, NumContrato_adSi, 0, '', acs.Prod_AdSi, " & vbCrLf _
                    & "         acs.Contrato_AdSi, acs.Item_AdSi, '', acs.InsumoPL_AdSi, ItemCont_AdSi, 0, " & vbCrLf _
                    & "'SUPORTE' as Usuario, " & Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(Now, False) & " as Data, " & vbCrLf _
                    & "Num_AdSi, NumAd_AdSi , 'AdContSi' as tipo " & vbCrLf _
                    & "FROM AdContSi acs  " & vbCrLf _
                    & "WHERE coalesce(acs.ItemCont_AdSi,0) = 0 " & vbCrLf _
                    & "AND ( " & vbCrLf _
                    & "      select count(1) from ItensContSi ics " & vbCrLf _
                    & "      where ics.Empresa_ItSi = acs.Empresa_AdSi  " & vbCrLf _
                    & "       AND ics.Contrato_ItSi = acs.NumContrato_AdSi  " & vbCrLf _
                    & "      AND ics.Obra_ItSi = acs.Obra_AdSi " & vbCrLf _
                    & ") > 0"
                ' Materialised into #temp and returned as a plain read.
                strSQL = "SELECT * INTO #temp FROM ( " & strSQL & " )AS Tabela"

                objDal.ExecuteSql(strSQL)

                strSQL = " SELECT * FROM #temp "
            ' Check 52 lists SI order lines with no contract item whose quotation has a service
            ' contract.
            Case 52 'Com Medição de Contrato Gerada antes de Pedido de Compra/Confirmada (Junho 2020)

                ' Order SIs are joined to their quotation item, contract, contract items and
                ' contract SIs. Since the last joins use only the contract key, a line repeats
                ' once per contract item/SI pair.
                strSQL = "Select ips.*, Cotacao.Num_cot, ict.NumContServico_temp FROM ItemPedSI ips  " & vbCrLf _
                       & "INNER JOIN ItensCot_temp ict ON ict.Empresa_temp = ips.Empresa_pedsi  " & vbCrLf _
                       & "AND ict.Obra_temp = ips.Obra_pedsi  " & vbCrLf _
                       & "AND ict.Insumo_temp = ips.Insumo_pedsi AND ict.NumPedido_temp = ips.NumPedido_pedsi  " & vbCrLf _
                       & "AND ict.ItemPed_Temp = ips.ItemPed_pedsi " & vbCrLf _
                       & "INNER JOIN Contratos ON Contratos.Empresa_cont = ict.Empresa_temp  " & vbCrLf _
                       & "AND Contratos.Cod_cont = ict.NumContServico_temp " & vbCrLf _
                       & "INNER JOIN ItensContrato ON ItensContrato.Empresa_itens = Contratos.Empresa_cont  " & vbCrLf _
                       & "AND ItensContrato.Contrato_itens = Contratos.Cod_cont " & vbCrLf _
                       & "INNER JOIN ItensContSI ON ItensContSI.Empresa_ItSi = ItensContrato.Empresa_itens  " & vbCrLf _
                       & "AND ItensContSI.Contrato_ItSi = ItensContrato.Contrato_itens  " & vbCrLf _
                       & "AND ItensContSI.Item_ItSi = ItensContrato.Item_itens " & vbCrLf _
                       & "INNER JOIN Cotacao ON ict.Empresa_temp = Cotacao.Empresa_cot " & vbCrLf _
                       & "AND ict.Cotacao_temp = Cotacao.Num_cot " & vbCrLf

                ' All three inputs are required; otherwise WHERE 0=1 gives an empty result rather
                ' than an unfiltered one.
                If strPeriodoInicio <> "" And strPeriodoTermino <> "" And Trim(strObrasSel) <> "" Then
                    strSQL &= "Where ips.ItemContrato_PedSi Is Null " & vbCrLf
                    ' CDate parses the period text with the current culture and throws on text it
                    ' cannot read; BETWEEN includes both ends.
                    strSQL &= "AND Cotacao.Data_cot BETWEEN " & Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(CDate(strPeriodoInicio), False) & " AND " & Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(CDate(strPeriodoTermino), False) & vbCrLf
                    strSQL &= "AND Cotacao.Status_cot <> 2"
                    strSQL &= " AND " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_pedsi", "Obra_pedsi") & " "
                Else
                    ' A filter that is always false, so the query still runs and returns its
                    ' columns with no rows.
                    strSQL &= "Where 0=1"
                End If

            ' Check 53 lists type 9 payments whose cheque key is also used by payments of another
            ' type.
            Case 53 ''DEBITOS (PROCESSO DE TRANSF CAIXA)
                ' Empresa and obra descriptions are joined for display.
                strSQL = "SELECT ContasPagas.NumProc_Pag,ContasPagas.Empresa_pag,ContasPagas.ObraProc_Pag,ContasPagas.BancoProc_Pag," & vbCrLf _
                & "ContasPagas.Conta_Pag,ContasPagas.NumChq_Pag,ContasPagas.NumParc_Pag,ContasPagas.Cap_Pag, Empresas.Desc_emp, Obras.descr_obr " & vbCrLf _
                & "FROM ContasPagas " & vbCrLf _
                & "INNER JOIN Obras ON ContasPagas.Empresa_pag = Obras.Empresa_obr " & vbCrLf _
                & "AND ContasPagas.ObraProc_Pag =Obras.cod_obr " & vbCrLf _
                & "INNER JOIN Empresas ON Obras.Empresa_obr = empresas.Codigo_emp  " & vbCrLf
                ''Filtrando a Obra
                If Trim(strObrasSel) <> "" Then
                    strSQL &= " INNER JOIN (SELECT * FROM Fn_ListEmpObr ('" & Replace(strObrasSel, "'", "''") & "', ',' )) AS EmpObr " _
                              & "                    ON ContasPagas.Empresa_pag = EmpObr.Empresa " _
                              & "                    AND ContasPagas.ObraProc_Pag = EmpObr.Obra " & vbCrLf
                End If

                ' Each payment is keyed by the text empresa-bank-cheque-account; empresa 1, bank
                ' 3, cheque 450 and account 12 give '1-3-450-12'. The innermost IN collects the
                ' keys of type 9 payments, the middle one keeps those also used by another type,
                ' and the outer filter returns the type 9 payments with such a key.
                strSQL &= "WHERE CAST(Empresa_pag AS VARCHAR) + '-' + CAST(BancoProc_Pag AS VARCHAR) + '-' " & vbCrLf _
                & "      + CAST(NumChq_Pag AS VARCHAR) + '-' + CAST(Conta_Pag AS VARCHAR) " & vbCrLf _
                & "      IN (SELECT DISTINCT CAST(Empresa_pag AS VARCHAR) + '-' + CAST(BancoProc_Pag AS VARCHAR) " & vbCrLf _
                & "          + '-' + CAST(NumChq_Pag AS VARCHAR) + '-' + CAST(Conta_Pag AS VARCHAR) " & vbCrLf _
                & "          FROM ContasPagas " & vbCrLf _
                & "          WHERE CAST(Empresa_pag AS VARCHAR) + '-' + CAST(BancoProc_Pag AS VARCHAR) " & vbCrLf _
                & "                + '-' + CAST(NumChq_Pag AS VARCHAR) + '-' + CAST(Conta_Pag AS VARCHAR) " & vbCrLf _
                & "                IN (SELECT CAST(Empresa_pag AS VARCHAR) + '-' + CAST(BancoProc_Pag AS VARCHAR) " & vbCrLf _
                & "                    + '-' + CAST(NumChq_Pag AS VARCHAR) + '-' + CAST(Conta_Pag AS VARCHAR) " & vbCrLf _
                & "                    FROM   ContasPagas WHERE  TipoProc_Pag = 9) " & vbCrLf _
                & "           AND TipoProc_Pag <> 9) " & vbCrLf _
                & "AND TipoProc_Pag = 9 "

            ' Check 54 collects, per contract and process, advances whose SI links disagree with
            ' the advanced value.
            Case 54 'consulta para encontrae todos os adiantamentos que encontram-se com diferenca de valor apontados no adcontsi
                lngQtdeReg = 0
                ' Columns are listed explicitly so the loop can insert the values returned for
                ' each contract; the obra column uses the database collation as in check 5.
                strSQL = "CREATE TABLE #temp( empresa_ad SmallInt NOT NULL , obra_ad VarChar(5) COLLATE database_default NOT NULL, contrato_ad Int NOT NULL, num_ad int NOT NULL, numproc_ad int NOT NULL, valor_ad Numeric(18,15), totalad_ad Numeric(18,2), totalsi_ad Numeric(18,2), difftotal_ad Numeric(18, 2))"

                objDal.ExecuteSql(strSQL)

                strWhere = ""
                If Trim(strObrasSel) <> "" Then
                    ' Unlike other checks, this helper receives the filter already prefixed with
                    ' WHERE.
                    strWhere = " WHERE " & objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_ContPl", "Obra_ContPl") & " "
                End If

                ' Returns contract advances linked to the planning, one row per contract and
                ' advance process.
                rstTemp = ConsultarAdiantamentoDeContratosVinculadoAoPlanejamento(strWhere, False)

                Do While Not rstTemp.EOF()

                    ' The difference query for one contract and process comes from
                    ' GerValidacoesProcessoPagamento.
                    strSQL = objValidacoesProcesso.RetSQLAdContSiDIFFAdiantamentos(rstTemp.Fields("Empresa_ContPL").Value, rstTemp.Fields("Obra_ContPL").Value, rstTemp.Fields("CodCont_ContPL").Value, rstTemp.Fields("NumProc_AdCont").Value, False)

                    rstDiferencas = objDal.LoadSqlRecordset(strSQL)

                    ' Only the current, first row of the differences is inserted, so each contract
                    ' and process adds one row at most.
                    If rstDiferencas.EOF = False Then
                        ' Str writes the value and totals with a period as decimal separator; the
                        ' obra is quoted as text.
                        strSQL = "INSERT INTO #temp(empresa_ad, obra_ad, contrato_ad, num_ad, numproc_ad, valor_ad, totalad_ad, totalsi_ad, difftotal_ad) VALUES(" & rstDiferencas.Fields("Empresa_AdCont").Value & ",'" & rstDiferencas.Fields("Obra_AdCont").Value & "'" & "," & rstDiferencas.Fields("Contrato_AdCont").Value & "," & rstDiferencas.Fields("Num_AdCont").Value & "," & rstDiferencas.Fields("NumProc_AdCont").Value & "," & Str(rstDiferencas.Fields("Valor_AdCont").Value) & "," & Str(rstDiferencas.Fields("TotalAdiant").Value) & "," & Str(rstDiferencas.Fields("TotalAdSis").Value) & "," & Str(rstDiferencas.Fields("DiffTotal").Value) & ")"
                        objDal.ExecuteSql(strSQL)
                    End If

                    lngQtdeReg = lngQtdeReg + 1

                    rstTemp.MoveNext()
                Loop

                strSQL = "SELECT * FROM #temp"

            ' Check 55 lists composition codes that fail code validation.
            Case 55 '' Exibir os códigos de composição inválidos
                lngQtdeReg = 0
                ' caracterinvalido_comp is never filled by the loop, so it stays Null.
                strSQL = "CREATE TABLE #temp( cod_comp VarChar(10),  desc_comp Varchar(255),  caracterinvalido_comp Varchar(50))"

                objDal.ExecuteSql(strSQL)

                strSQL = " SELECT Cod_Comp, Descr_Comp " _
                         & " FROM   Composicoes"

                rstTemp = objDal.LoadSqlRecordset(strSQL)

                Do While Not rstTemp.EOF()

                    strSQL = ""
                    ' Each code is trimmed before CodigoValido checks it; only a False result
                    ' inserts a row.
                    If CodigoValido(Trim(rstTemp.Fields("Cod_Comp").Value), False, "", False, False) = False Then
                        ' Appending "" gives Replace a string even for Null fields, and single
                        ' quotes are doubled inside the literals.
                        strSQL = "INSERT INTO #temp(cod_comp, desc_comp) VALUES(" & "'" & Replace(rstTemp.Fields("Cod_comp").Value & "", "'", "''") & "'" & ",'" & Replace(rstTemp.Fields("Descr_comp").Value & "", "'", "''") & "')"

                        objDal.ExecuteSql(strSQL)
                    End If

                    lngQtdeReg = lngQtdeReg + 1

                    rstTemp.MoveNext()
                Loop

                strSQL = "SELECT * FROM #temp"

            ' Check 56 lists contract SI links whose approved plus advanced value is above the
            ' linked total.
            Case 56 '' Itens de contrato que tem lançamento (desembolso) inferior ao aprovado

                ''Montando o filtro para as obras
                strWhere = ""
                If Trim(strObrasSel) <> "" Then
                    ' When obras are selected, the filter is an INNER JOIN with Fn_ListEmpObr on
                    ' the TABVINC columns, placed after the TABVINC join.
                    strWhere = " INNER JOIN (SELECT * FROM Fn_ListEmpObr ('" & Replace(strObrasSel, "'", "''") & "', ',' )) AS EmpObr " & vbCrLf _
                               & "    ON TABVINC.Empresa_ItSi = EmpObr.Empresa " & vbCrLf _
                               & "    AND TABVINC.Obra_ItSi = EmpObr.Obra " & vbCrLf
                End If

                ' Saldo is the linked total minus the approved value plus advances. For example,
                ' linked 1000, approved 900 and advanced 150 give -50.
                strSQL = " SELECT TABVINC.Empresa_ItSi AS Empresa, TABVINC.Obra_ItSi AS Obra, TABVINC.Contrato_ItSi AS Contrato, TABVINC.Item_itens AS ItemContrato, " & vbCrLf _
                          & "            TABVINC.Serv_itens AS CodItemCont, TABVINC.Ins_ItSi  AS SiVincItem, TABVINC.Serv_ItSi AS ServPL, TABVINC.Total_ItSi TotVinculado, " & vbCrLf _
                          & "            COALESCE((TABVINC.Valor_Aprov + TABVINC.val_ad), 0) ValorAprovado, " & vbCrLf _
                          & "            (TABVINC.Total_ItSi - COALESCE((TABVINC.Valor_Aprov + TABVINC.val_ad), 0)) Saldo " & vbCrLf _
                          & "     FROM ItensContSi " & vbCrLf _
                          & "            LEFT JOIN ( " & vbCrLf _
                          & "                     SELECT COALESCE(SUM(Preco_itsi), 0) Valor_Aprov, " & vbCrLf _
                          & "                            ic.Item_itens, ic.Serv_itens, ics.Empresa_ItSi, ics.Contrato_ItSi, ics.Item_ItSi, ics.Serv_ItSi, ics.ItemPl_ItSi, " & vbCrLf _
                          & "                            ics.Produto_ItSi, ics.ContratoPl_ItSi, ics.Obra_ItSi, ics.Ins_ItSi, ics.Total_ItSi, " & vbCrLf _
                          & "                            COALESCE(( " & vbCrLf _
                          & "                                    SELECT SUM(AdContSi.Preco_AdSi) " & vbCrLf _
                          & "                                    FROM adcontsi " & vbCrLf _
                          & "                                    WHERE adcontsi.Empresa_AdSi = ics.Empresa_itsi " & vbCrLf _
                          & "                                           AND AdContSi.NumContrato_AdSi = ics.Contrato_ItSi " & vbCrLf _
                          & "                                           AND AdContSi.ItemCont_AdSi = ics.Item_ItSi " & vbCrLf _
                          & "                                           AND AdContSi.Obra_AdSi = ics.Obra_ItSi " & vbCrLf _
                          & "                                           AND AdContSi.InsumoPL_AdSi = ics.Ins_ItSi " & vbCrLf _
                          & "                                           AND AdContSi.Comp_AdSi = ics.Serv_ItSi " & vbCrLf _
                          & "                                           AND AdContSi.Item_AdSi = ics.ItemPl_ItSi " & vbCrLf _
                          & "                                           AND AdContSi.Prod_AdSi = ics.Produto_ItSi " & vbCrLf _
                          & "                                           AND AdContSi.Contrato_AdSi = ics.ContratoPl_ItSi " & vbCrLf _
                          & "                                           AND adcontsi.ItemCont_AdSi = Item_itens),0) val_ad " & vbCrLf _
                          & "                     FROM   ItensContrato ic " & vbCrLf
                ' Valor_Aprov sums Preco_itsi of SI links on process items of this contract
                ' service. Only processes that ParcProcMedicao lists for the contract with
                ' Tipo_proc 0 count, and the links must match the contract SI's planning key.
                ' val_ad sums AdContSi prices for the same key and contract item.
                strSQL = strSQL & "                          INNER JOIN ItensContSi ics " & vbCrLf _
                                & "                                 ON  ics.Empresa_ItSi = ic.Empresa_itens " & vbCrLf _
                                & "                                 AND ics.Contrato_ItSi = ic.Contrato_itens " & vbCrLf _
                                & "                                 AND ics.Item_ItSi = ic.Item_itens " & vbCrLf _
                                & "                            LEFT JOIN Itens_Proc ip " & vbCrLf _
                                & "                                 ON  ip.Empresa_item = ic.Empresa_itens " & vbCrLf _
                                & "                                 AND ip.CodInsProc_Item = ic.Serv_itens " & vbCrLf _
                                & "                                 AND ip.NumProc_Item IN (SELECT DISTINCT pp.Num_Proc " & vbCrLf _
                                & "                                                         FROM   ParcProcMedicao pp " & vbCrLf _
                                & "                                                         WHERE pp.Empresa_proc = ic.Empresa_itens " & vbCrLf _
                                & "                                                                AND pp.Contrato_Proc = ic.Contrato_itens " & vbCrLf _
                                & "                                                                AND Tipo_proc = 0) " & vbCrLf _
                                & "                            LEFT JOIN ItemProcSI ips " & vbCrLf _
                                & "                                 ON  ips.Empresa_itsi = ip.Empresa_item " & vbCrLf _
                                & "                                 AND ips.NumProc_itsi = ip.NumProc_Item " & vbCrLf _
                                & "                                 AND ips.Obra_itsi = ip.ObraProc_Item " & vbCrLf _
                                & "                                 AND ips.InsumoProc_itsi = ip.CodInsProc_Item " & vbCrLf _
                                & "                                 AND ics.Empresa_ItSi = ips.Empresa_ItSi " & vbCrLf _
                                & "                                 AND ics.ContratoPL_ItSi = ips.Contrato_ItSi " & vbCrLf _
                                & "                                 AND ics.Ins_ItSi = ips.InsumoPL_itsi " & vbCrLf _
                                & "                                 AND ics.Obra_ItSi = ips.Obra_ItSi " & vbCrLf _
                                & "                                 AND ics.Serv_ItSi = ips.Comp_itsi " & vbCrLf _
                                & "                                 AND ics.ItemPl_ItSi = ips.Item_itsi " & vbCrLf _
                                & "                                 AND ics.Produto_ItSi = ips.Prod_itsi " & vbCrLf
                strSQL = strSQL & "     GROUP BY " & vbCrLf _
                                & "                            ic.Item_itens, ic.Serv_itens, ics.Ins_ItSi, ics.Empresa_ItSi, ics.Contrato_ItSi, ics.Item_ItSi, " & vbCrLf _
                                & "                            ics.Obra_itsi , ics.Serv_ItSi, ics.ItemPl_ItSi, ics.Produto_ItSi, ics.ContratoPl_ItSi, Item_itens, ics.Total_ItSi " & vbCrLf _
                                & "                 ) TABVINC " & vbCrLf _
                                & "                 ON  ItensContSi.Empresa_ItSi = TABVINC.Empresa_ItSi " & vbCrLf _
                                & "                 AND ItensContSi.Contrato_ItSi = TABVINC.Contrato_ItSi " & vbCrLf _
                                & "                 AND ItensContSi.Item_ItSi = TABVINC.Item_ItSi " & vbCrLf _
                                & "                 AND ItensContSi.Obra_ItSi = TABVINC.Obra_ItSi " & vbCrLf _
                                & "                 AND ItensContSi.Ins_ItSi = TABVINC.Ins_ItSi " & vbCrLf _
                                & "                 AND ItensContSi.Serv_ItSi = TABVINC.Serv_ItSi " & vbCrLf _
                                & "                 AND ItensContSi.ItemPl_ItSi = TABVINC.ItemPl_ItSi " & vbCrLf _
                                & "                 AND ItensContSi.Produto_ItSi = TABVINC.Produto_ItSi " & vbCrLf _
                                & "                 AND ItensContSi.ContratoPl_ItSi = TABVINC.ContratoPl_ItSi " & vbCrLf

                If Trim(strWhere) <> "" Then
                    strSQL = strSQL & strWhere & vbCrLf
                End If


                ' Only negative balances are listed; -50 is kept and 0 is not. A link without a
                ' TABVINC row gives a Null balance and drops out.
                strSQL = strSQL & "  WHERE (TABVINC.Total_ItSi - COALESCE((TABVINC.Valor_Aprov + TABVINC.val_ad), 0)) < 0 "
                strSQL = "SELECT * INTO #temp FROM ( " & strSQL & " )AS Tabela"

                objDal.ExecuteSql(strSQL)

                strSQL = " SELECT * FROM #temp "

            ' Check 57 lists process item groups with no process header in vwDadosProc.
            Case 57 ''Itens de Processo não vinculados ao DadosProc
                ' The anti-join keeps items whose empresa, obra and process have no vwDadosProc
                ' row, grouped to one row per process under the ItemProcSI-style names used by
                ' #temp.
                strSQL = " SELECT Itens_Proc.Empresa_item AS Empresa_itsi, " & vbCrLf _
                       & "        Itens_Proc.ObraProc_item AS Obra_itsi, " & vbCrLf _
                       & "        Itens_Proc.NumProc_item AS NumProc_itsi " & vbCrLf _
                       & " FROM   Itens_Proc " & vbCrLf _
                       & "        LEFT  JOIN vwDadosProc " & vbCrLf _
                       & "            ON  vwDadosProc.Empresa_dproc = Itens_Proc.Empresa_item " & vbCrLf _
                       & "            AND vwDadosProc.Obra_dproc = Itens_Proc.ObraProc_item " & vbCrLf _
                       & "            AND vwDadosProc.NumProc_dproc = Itens_Proc.NumProc_item " & vbCrLf _
                       & " WHERE  vwDadosProc.Empresa_dproc IS NULL " & vbCrLf _
                       & " GROUP BY " & vbCrLf _
                       & "        Itens_Proc.Empresa_item, " & vbCrLf _
                       & "        Itens_Proc.ObraProc_item, " & vbCrLf _
                       & "        Itens_Proc.NumProc_item"


                rstTemp = objDal.LoadSqlRecordset(strSQL)

                ' With no such processes it returns early with a constant query, TOP 1 0,0,0 from
                ' ItemProcSI. That gives one row of three zeros when ItemProcSI has any row and
                ' none otherwise, and no #temp is created.
                If rstTemp.EOF Then
                    strSQL = "SELECT TOP 1 0,0,0 from ItemProcSI"
                    objRetorno.Mensagem = strSQL
                    objRetorno.Sucesso = True
                    Return objRetorno
                End If

                ' Created only after rows are known to exist; the obra column uses the database
                ' collation.
                strSQL = "CREATE TABLE #temp( empresa_itsi SmallInt NOT NULL , obra_itsi VarChar(5) COLLATE database_default NOT NULL, numproc_itsi Int NOT NULL)"

                objDal.ExecuteSql(strSQL)

                lngQtdeReg = 0
                Do While Not rstTemp.EOF()

                    ' Empresa and process are written as bare numbers and the obra as quoted text,
                    ' matching the column types.
                    strSQL = "INSERT INTO #temp(empresa_itsi, obra_itsi, numproc_itsi) VALUES(" & rstTemp.Fields("Empresa_itsi").Value & ",'" & rstTemp.Fields("Obra_itsi").Value & "'" & "," & rstTemp.Fields("NumProc_itsi").Value & ")"

                    objDal.ExecuteSql(strSQL)

                    lngQtdeReg = lngQtdeReg + 1

                    rstTemp.MoveNext()
                Loop

                strSQL = "SELECT * FROM #temp"

            ' Check 58 compares SI link values with the value issued from stock for closed months.
            Case 58

                ' TotalItemProcSi is the link's Preco_itsi. TotalSiSaida sums SiSaida totals for
                ' the same full SI key plus the summed ValDiferenca_sisai, rounded to two
                ' decimals. A negative difference sum is rounded normally and a positive one is
                ' truncated by ROUND(x, 2, 1): 0.017 becomes 0.01 and -0.017 becomes -0.02.
                strSQL = "SELECT TABELA.* , TotalItemProcSi - TotalSiSaida AS TotalDiferenca" & vbCrLf _
                         & "FROM   ( " & vbCrLf _
                         & "           SELECT ItemProcSi.* " & vbCrLf _
                         & "                 ,ItemProcSi.Preco_itsi  AS TotalItemProcSi " & vbCrLf _
                         & "                 ,ROUND( " & vbCrLf _
                         & "                      COALESCE( " & vbCrLf _
                         & "                          ( " & vbCrLf _
                         & "                              SELECT SUM(ss.Total_sisai) + CASE WHEN SUM(ss.ValDiferenca_sisai) < 0 THEN ROUND(SUM(ss.ValDiferenca_sisai),2) ELSE ROUND(SUM(ss.ValDiferenca_sisai),2,1) END " & vbCrLf _
                         & "                              FROM   SiSaida AS ss " & vbCrLf _
                         & "                              WHERE  ss.Empresa_sisai = ItemProcSi.Empresa_itsi " & vbCrLf _
                         & "                                     AND ss.Obra_sisai = ItemProcSi.Obra_itsi " & vbCrLf _
                         & "                                     AND ss.InsumoProc_sisai = ItemProcSi.InsumoProc_itsi " & vbCrLf _
                         & "                                     AND ss.InsumoPL_sisai = ItemProcSi.InsumoPL_itsi " & vbCrLf _
                         & "                                     AND ss.PLMes_sisai = ItemProcSi.PLMes_itsi " & vbCrLf _
                         & "                                     AND ss.Item_sisai = ItemProcSi.Item_itsi " & vbCrLf _
                         & "                                     AND ss.Contrato_sisai = ItemProcSi.Contrato_itsi " & vbCrLf _
                         & "                                     AND ss.Comp_sisai = ItemProcSi.Comp_itsi " & vbCrLf _
                         & "                                     AND ss.Prod_sisai = ItemProcSi.Prod_itsi " & vbCrLf _
                         & "                                     AND ss.NumProc_sisai = ItemProcSi.NumProc_itsi " & vbCrLf
                ' The SiSaida total defaults to 0 and is rounded to two decimals. Links join their
                ' planning insumo and a set of open controlled stock items.
                strSQL = strSQL _
                         & "                          ) " & vbCrLf _
                         & "                         ,0 " & vbCrLf _
                         & "                      ) " & vbCrLf _
                         & "                     ,2 " & vbCrLf _
                         & "                  )                      AS TotalSiSaida " & vbCrLf _
                         & "           FROM   ItemProcSi " & vbCrLf _
                         & "                  INNER JOIN Insumos " & vbCrLf _
                         & "                       ON  Insumos.Empresa_ins = ItemProcSI.Empresa_itsi " & vbCrLf _
                         & "                       AND Insumos.Obra_ins = ItemProcSI.Obra_itsi " & vbCrLf _
                         & "                       AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi " & vbCrLf _
                         & "                  INNER JOIN ( " & vbCrLf _
                         & "                           SELECT [Empresa_est] " & vbCrLf _
                         & "                                 ,[Obra_Est] " & vbCrLf _
                         & "                                 ,[Ins_Est] " & vbCrLf _
                         & "                                 ,NumProc_Item " & vbCrLf _
                         & "                                 ,ValDiferenca_Item " & vbCrLf _
                         & "                           FROM   FEstoque " & vbCrLf _
                         & "                                  INNER JOIN [Itens_Proc] AS [Itens_Proc] " & vbCrLf _
                         & "                                       ON  [FEstoque].[Empresa_est] =  " & vbCrLf _
                         & "                                           [Itens_Proc].[Empresa_item] " & vbCrLf _
                         & "                                       AND [FEstoque].[Obra_Est] = [Itens_Proc].[ObraProc_Item] " & vbCrLf _
                         & "                                       AND [FEstoque].[Ins_Est] = [Itens_Proc].[CodInsProc_Item] " & vbCrLf _
                         & "                                       AND [FEstoque].[NumProc_Est] =  " & vbCrLf _
                         & "                                           [Itens_Proc].[NumProc_Item] " & vbCrLf _
                         & "                                  LEFT JOIN [InsumosGeral] AS [InsumosGeral] " & vbCrLf _
                         & "                                       ON  [FEstoque].[Ins_Est] = [InsumosGeral].[Cod_ins] " & vbCrLf _
                         & "                           WHERE  [FEstoque].[ControlaEst_Est] = 1 " & vbCrLf _
                         & "                                  AND [FEstoque].[Status_Est] = 0 "
                ' A stock item counts only when it has an SI link whose planning month has no
                ' Volta row at all. Grouping gives one row per item and unit; the G1G2_ins = 2
                ' condition in the join keeps only links to insumos of that kind.
                strSQL = strSQL _
                         & "                                  AND EXISTS ( " & vbCrLf _
                         & "                                          SELECT NULL " & vbCrLf _
                         & "                                          FROM   ItemProcSi " & vbCrLf _
                         & "                                          WHERE  Empresa_itsi = Empresa_est " & vbCrLf _
                         & "                                                 AND Obra_itsi = Obra_Est " & vbCrLf _
                         & "                                                 AND NumProc_itsi = NumProc_Est " & vbCrLf _
                         & "                                                 AND InsumoProc_itsi = Ins_Est " & vbCrLf _
                         & "                                                 AND NOT EXISTS ( " & vbCrLf _
                         & "                                                         SELECT NULL " & vbCrLf _
                         & "                                                         FROM   VOLTA " & vbCrLf _
                         & "                                                         WHERE  Empresa_vo =  " & vbCrLf _
                         & "                                                                Empresa_itsi " & vbCrLf _
                         & "                                                                AND Obra_vo =  " & vbCrLf _
                         & "                                                                    Obra_itsi " & vbCrLf _
                         & "                                                                AND Mes_vo =  " & vbCrLf _
                         & "                                                                    PLMes_itsi " & vbCrLf _
                         & "                                                     ) " & vbCrLf _
                         & "                                      ) " & vbCrLf _
                         & "                           GROUP BY " & vbCrLf _
                         & "                                  [Empresa_Est] " & vbCrLf _
                         & "                                 ,[obra_est] " & vbCrLf _
                         & "                                 ,[Itens_Proc].NumProc_Item " & vbCrLf _
                         & "                                 ,[Ins_Est] " & vbCrLf _
                         & "                                 ,[UnidProc_Item] " & vbCrLf _
                         & "                                 ,ValDiferenca_Item " & vbCrLf _
                         & "                       )                 AS tabela " & vbCrLf _
                         & "                       ON  ItemProcSi.Empresa_itsi = TABELA.Empresa_est " & vbCrLf _
                         & "                       AND ItemProcSi.Obra_itsi = TABELA.Obra_Est " & vbCrLf _
                         & "                       AND ItemProcSi.NumProc_itsi = TABELA.NumProc_Item " & vbCrLf _
                         & "                       AND ItemProcSi.InsumoProc_itsi = TABELA.Ins_Est " & vbCrLf _
                         & "                       AND Insumos.G1G2_ins = 2 " & vbCrLf _
                         & ""
                ' The link's own month must be closed, with a Volta row of Status_vo 1.
                strSQL = strSQL & " WHERE EXISTS( " & vbCrLf _
                                & "                      SELECT NULL " & vbCrLf _
                                & "                      FROM   Volta AS v " & vbCrLf _
                                & "                      WHERE  v.Empresa_vo = ItemProcSi.Empresa_itsi " & vbCrLf _
                                & "                             AND v.Obra_vo = ItemProcSi.Obra_itsi " & vbCrLf _
                                & "                             AND v.Mes_vo = ItemProcSi.PLMes_itsi " & vbCrLf _
                                & "                             AND v.Status_vo = 1 " & vbCrLf _
                                & "                  ) " & vbCrLf
                ' An optional obra filter on the link columns, joined with AND.
                If Trim(strObrasSel) <> "" Then
                    strWhere = objGerObras.MontaWhereMultEmpresa(strObrasSel, "Empresa_itsi", "Obra_itsi") & " "
                    strSQL &= " AND " & strWhere
                End If

                ' Any nonzero difference is listed, ordered by month.
                strSQL &= "       ) AS TABELA " & vbCrLf _
                          & "WHERE  ABS(TotalItemProcSi - TotalSiSaida) > 0 " & vbCrLf _
                          & "ORDER BY " & vbCrLf _
                          & "       TABELA.PLMes_itsi  "
                rstTemp = objDal.LoadSqlRecordset(strSQL)

                ' As in check 57, an empty result returns the constant query and creates no #temp.
                If rstTemp.EOF Then
                    strSQL = "SELECT TOP 1 0,0,0 from ItemProcSI"
                    objRetorno.Mensagem = strSQL
                    objRetorno.Sucesso = True
                    Return objRetorno
                End If

                ' The column types follow the ItemProcSI key plus three two-decimal totals;
                ' plmes_itsi is datetime.
                strSQL = "CREATE TABLE #temp( empresa_itsi smallint NOT NULL , obra_itsi varchar(5) COLLATE database_default NOT NULL , numproc_itsi INT NOT NULL , insumoproc_itsi varchar(10) NOT NULL, item_itsi varchar(50) NOT NULL, prod_itsi INT NOT NULL , contrato_itsi int NOT NULL , comp_itsi varchar(10) NOT NULL , insumopl_itsi varchar(10) NOT NULL , plmes_itsi datetime NOT NULL , totalitemprocsi Numeric(18, 2) , totalsisaida Numeric(18, 2) , totaldiferenca Numeric(18, 2))"

                objDal.ExecuteSql(strSQL)

                lngQtdeReg = 0
                Do While Not rstTemp.EOF
                    strSQL = "INSERT INTO #temp(empresa_itsi," &
                             "                  obra_itsi," &
                             "                  numproc_itsi," &
                             "                  insumoproc_itsi," &
                             "                  item_itsi," &
                             "                  prod_itsi," &
                             "                  contrato_itsi," &
                             "                  comp_itsi," &
                             "                  insumopl_itsi," &
                             "                  plmes_itsi," &
                             "                  totalitemprocsi," &
                             "                  totalsisaida," &
                             "                  totaldiferenca)"
                    ' Text fields are quoted and numbers written with Str. The month is written as
                    ' an MM/dd/yyyy HH:mm:ss literal, which relies on the server reading a
                    ' month-first date string.
                    strSQL = strSQL & vbCrLf _
                             & "           VALUES(" & rstTemp.Fields("Empresa_itsi").Value & vbCrLf _
                             & "                 ,'" & rstTemp.Fields("Obra_itsi").Value & "'" & vbCrLf _
                             & "                 , " & rstTemp.Fields("NumProc_itsi").Value & vbCrLf _
                             & "                 ,'" & rstTemp.Fields("InsumoProc_itsi").Value & "'" & vbCrLf _
                             & "                 ,'" & rstTemp.Fields("Item_itsi").Value & "'" & vbCrLf _
                             & "                 ," & rstTemp.Fields("Prod_itsi").Value & vbCrLf _
                             & "                 ," & rstTemp.Fields("Contrato_itsi").Value & vbCrLf _
                             & "                 ,'" & rstTemp.Fields("Comp_itsi").Value & "'" & vbCrLf _
                             & "                 ,'" & rstTemp.Fields("InsumoPL_itsi").Value & "'" & vbCrLf _
                             & "                 ," & "'" & Format(rstTemp.Fields("PLMes_itsi").Value, "MM/dd/yyyy HH:mm:ss") & "'" & vbCrLf _
                             & "                 ," & Str(rstTemp.Fields("TotalItemProcSi").Value) & vbCrLf _
                             & "                 ," & Str(rstTemp.Fields("TotalSiSaida").Value) & vbCrLf _
                             & "                 ," & Str(rstTemp.Fields("TotalDiferenca").Value) & vbCrLf _
                             & "                 )"

                    objDal.ExecuteSql(strSQL)

                    lngQtdeReg = lngQtdeReg + 1
                    rstTemp.MoveNext()

                Loop

                strSQL = "SELECT * FROM #temp"

            ' Check 59 lists contract items whose measured total differs from the sum of paid SIs
            ' and measurement advances.
            Case 59
                ' The table is created first because the rows arrive through INSERT … SELECT; the
                ' wide Numeric(30, 18) columns hold the totals as computed.
                strSQL = _
                    "CREATE TABLE #temp( " & _
                    "empresa_itsi smallint NOT NULL ," & _
                    " obra_itsi varchar(5) COLLATE database_default NOT NULL ," & _
                    " numcontrato_itsi int NOT NULL ," & _
                    " itemcont_itsi int NOT NULL ," & _
                    " codins_itsi varchar(10) COLLATE database_default NOT NULL ," & _
                    " totalitemmed Numeric(30, 18) NOT NULL ," & _
                    " totalsipag Numeric(30, 18) NOT NULL ," & _
                    " totaladsimed Numeric(30, 18) NOT NULL ," & _
                    " totalvaloraprov Numeric(30, 18) NOT NULL ," & _
                    " difvalor Numeric(30, 18) NOT NULL)"

                objDal.ExecuteSql(strSQL)


                ' TotalItemMed sums measurement items of measurements with status 2 for the
                ' contract service. TotalSiPag sums SI values of processes that ParcProcMedicao
                ' lists for the contract. TotalAdSiMed sums advance values in status-2
                ' measurements. TotalValorAprov and DifValor are derived from them. For example,
                ' measured 1000, paid 600 and advance 300 give 900 and a difference of 100.
                strSQL = " SELECT *, " & _
                    "(TabErroSiAd.TotalSiPag + TabErroSiAd.TotalAdSiMed) AS TotalValorAprov, " & _
                    " (TabErroSiAd.TotalItemMed - (TabErroSiAd.TotalSiPag + TabErroSiAd.TotalAdSiMed)) AS DifValor" & vbCrLf _
                         & "  FROM ( " & vbCrLf _
                         & "      SELECT Empresa_ItSi, Obra_ItSi, Contrato_ItSi, ItensContrato.Item_itens" & vbCrLf _
                         & ", ItensContrato.Serv_itens, " & vbCrLf _
                         & "      COALESCE((SELECT SUM(ItensMedicao.Total_Item)  FROM   ItensMedicao " & vbCrLf _
                         & "             INNER JOIN Medicoes  ON Medicoes.Empresa_med = ItensMedicao.Empresa_Item " & vbCrLf _
                         & "                AND Medicoes.Contrato_med = ItensMedicao.Contrato_Item   AND Medicoes.Cod_med = ItensMedicao.CodMed_Item " & vbCrLf _
                         & "             Where Empresa_item = ItensContSi.Empresa_itsi And Contrato_Item = ItensContSi.Contrato_itsi " & vbCrLf _
                         & "                    AND ItensMedicao.Ins_Item = ItensContrato.Serv_itens AND Medicoes.Status_med = 2),0)  AS TotalItemMed, " & vbCrLf _
                         & "      COALESCE((SELECT SUM(ItemProcSI.Qtde_itsi * ItemProcSI.Preco_itsi) AS TotalSiPag FROM   ItemProcSI " & vbCrLf _
                         & "             Where ItemProcSI.Empresa_itsi = ItensContSi.Empresa_itsi And ItemProcSI.Obra_itsi = ItensContSi.Obra_itsi " & vbCrLf _
                         & "                    AND ItemProcSI.InsumoProc_itsi = ItensContrato.Serv_itens " & vbCrLf _
                         & "                    AND ItemProcSI.NumProc_itsi IN (SELECT Num_Proc  FROM   ParcProcMedicao " & vbCrLf _
                         & "                                                    Where Empresa_proc = ItensContSi.Empresa_itsi " & vbCrLf _
                         & "                                                           AND Contrato_Proc = ItensContSi.Contrato_ItSi " & vbCrLf _
                         & "                                                    GROUP BY Num_Proc)),0)  AS TotalSiPag, " & vbCrLf _
                         & "      COALESCE((SELECT SUM(Valor_AdSiMed) AS TotalAdSiMed FROM   AdContSiMed " & vbCrLf _
                         & "             INNER JOIN Medicoes ON Medicoes.Empresa_med = AdContSiMed.Empresa_AdSiMed " & vbCrLf _
                         & "                AND Medicoes.Contrato_med = AdContSiMed.Contrato_AdSiMed AND Medicoes.Cod_med = AdContSiMed.CodMed_AdSiMed " & vbCrLf _
                         & "             Where Empresa_AdSiMed = ItensContSi.Empresa_itsi And Contrato_AdSiMed = ItensContSi.Contrato_itsi " & vbCrLf _
                         & "                    AND Obra_AdSiMed     = ItensContSi.Obra_ItSi AND InsMed__AdSiMed = ItensContrato.Serv_itens " & vbCrLf _
                         & "                    AND ItemContrato_AdSiMed = ItensContSi.Item_ItSi AND Medicoes.Status_med = 2),0)  AS TotalAdSiMed " & vbCrLf

                ' fn_ListEmpObr is joined without checking for a blank list, so the obra list
                ' always takes part here. Only items with both paid SIs and advances above 0 are
                ' read, and those whose measured total differs from their sum are kept.
                strSQL = strSQL & " FROM ItensContSi " & vbCrLf _
                         & "             INNER JOIN ItensContrato ON  ItensContrato.Contrato_itens = ItensContSi.Contrato_ItSi AND ItensContrato.Item_itens = ItensContSi.Item_ItSi" & vbCrLf _
                         & "                AND ItensContrato.Empresa_itens = ItensContSi.Empresa_ItSi " & vbCrLf _
                         & "             INNER JOIN fn_ListEmpObr('" & Replace(strObrasSel, "'", "''") & "', ',') AS EmpObr ON ItensContSi.Empresa_ItSi = EmpObr.Empresa AND ItensContSi.Obra_ItSi = EmpObr.obra " & vbCrLf _
                         & " ) AS TabErroSiAd  " & vbCrLf _
                         & " WHERE TabErroSiAd.TotalSiPag > 0 And TabErroSiAd.TotalAdSiMed > 0 " & vbCrLf _
                         & "   GROUP BY TabErroSiAd.Empresa_ItSi,TabErroSiAd.Obra_ItSi, TabErroSiAd.Contrato_ItSi, TabErroSiAd.Item_itens" & vbCrLf _
                         & "      , TabErroSiAd.Serv_itens , TabErroSiAd.TotalItemMed, TabErroSiAd.TotalSiPag, TabErroSiAd.TotalAdSiMed " & vbCrLf _
                         & " HAVING TabErroSiAd.TotalItemMed <> (TabErroSiAd.TotalSiPag + TabErroSiAd.TotalAdSiMed) "

                ' The insert matches the ten SELECT * columns to the #temp columns by position, so
                ' reordering the select list above shifts values into the wrong columns.
                strSQL = "INSERT INTO #temp (empresa_itsi, obra_itsi, numcontrato_itsi, itemcont_itsi, codins_itsi, totalitemmed, totalsipag, totaladsimed, totalvaloraprov, difvalor) " & strSQL


                objDal.ExecuteSql(strSQL)

                strSQL = " SELECT * FROM #temp "

            ' Check 60 copies into #temp the rows of
            ' ConsultarValorCompInsMaoObraDiferentePorEmpresaObra.
            Case 60

                ''''''' TOTAL CINCOS DIFERENTE DO SUPORTE
                strSQL = _
                    "CREATE TABLE #temp( " & _
                    "empresa_itsi smallint NOT NULL ," & _
                    " obra_itsi varchar(5) COLLATE database_default NOT NULL ," & _
                    " numproc_itsi INT NOT NULL ," & _
                    " insumoproc_itsi varchar(10) NOT NULL," & _
                    " item_itsi varchar(50) NOT NULL," & _
                    " prod_itsi INT NOT NULL ," & _
                    " contrato_itsi int NOT NULL ," & _
                    " comp_itsi varchar(10) NOT NULL ," & _
                    " insumopl_itsi varchar(10) NOT NULL ," & _
                    " plmes_itsi datetime NOT NULL ," & _
                    " qtde_itsi Numeric(18,6) NOT NULL ," & _
                    " preco_itsi Numeric(30, 18) NOT NULL ," & _
                    " preco_cins Numeric(30, 18) NOT NULL)"

                ' Creates #temp before the loop.
                objDal.ExecuteSql(strSQL)

                ' The helper filters by the obra list and returns the SI key, quantity and both
                ' prices for each row.
                rstTemp = ConsultarValorCompInsMaoObraDiferentePorEmpresaObra(strObrasSel)

                Do While Not rstTemp.EOF()
                    strSQL = "INSERT INTO #temp(empresa_itsi," & _
                            "                  obra_itsi," & _
                            "                  numproc_itsi," & _
                            "                  insumoproc_itsi," & _
                            "                  item_itsi," & _
                            "                  prod_itsi," & _
                            "                  contrato_itsi," & _
                            "                  comp_itsi," & _
                            "                  insumopl_itsi," & _
                            "                  plmes_itsi," & _
                            "                  qtde_itsi," & _
                            "                  preco_itsi," & _
                            "                  preco_cins)"
                    ' Same literal rules as check 58: quoted text, Str for numbers, month-first
                    ' date text.
                    strSQL = strSQL & vbCrLf & _
                            "           VALUES(" & rstTemp.Fields("Empresa_itsi").Value & vbCrLf & _
                            "                 ,'" & rstTemp.Fields("Obra_itsi").Value & "'" & vbCrLf & _
                            "                 , " & rstTemp.Fields("NumProc_itsi").Value & vbCrLf & _
                            "                 ,'" & rstTemp.Fields("InsumoProc_itsi").Value & "'" & vbCrLf & _
                            "                 ,'" & rstTemp.Fields("Item_itsi").Value & "'" & vbCrLf & _
                            "                 ," & rstTemp.Fields("Prod_itsi").Value & vbCrLf & _
                            "                 ," & rstTemp.Fields("Contrato_itsi").Value & vbCrLf & _
                            "                 ,'" & rstTemp.Fields("Comp_itsi").Value & "'" & vbCrLf & _
                            "                 ,'" & rstTemp.Fields("InsumoPL_itsi").Value & "'" & vbCrLf & _
                            "                 ," & "'" & Format(rstTemp.Fields("PLMes_itsi").Value, "MM/dd/yyyy HH:mm:ss") & "'" & vbCrLf & _
                            "                 ," & Str(rstTemp.Fields("Qtde_itsi").Value) & vbCrLf & _
                            "                 ," & Str(rstTemp.Fields("Preco_itsi").Value) & vbCrLf & _
                            "                 ," & Str(rstTemp.Fields("Preco_cins").Value) & vbCrLf & _
                            "                 )"

                    objDal.ExecuteSql(strSQL)

                    lngQtdeReg = lngQtdeReg + 1

                    rstTemp.MoveNext()
                Loop

                strSQL = "SELECT * FROM #temp"

            ' Check 61 lists processes of obras that take cost on the payment date whose
            ' disbursements need attention.
            Case 61 ''CUSTOS DAS OBRAS QUE ESTAO APROPRIANDO VALOR NA DATA DE PAGAMENTO 
                objGerProcPG = New Talledex.UAU.Comp.GerProcessoPagamento()

                ' Quotation, order and date accept Null because the second pass inserts rows
                ' without them.
                strSQL = "CREATE TABLE #temp( Empresa_dproc smallint NOT NULL , Obra_dproc varchar(5) COLLATE database_default NOT NULL , NumProc_dproc INT NOT NULL, " & " NumCot_dproc INT NULL, " & " NumOc_dproc INT NULL, " & " TipoDoc_Proc INT NOT NULL, " & " DataProc_dproc datetime NULL) "
                objDal.ExecuteSql(strSQL)

                lngQtdeReg = 0
                ' CROSS APPLY behaves as an inner join: only obras with ApropriarCustoDtPgto_Obr =
                ' 1 that have type 26 processes in vwDadosProc produce rows, one per process.
                strSQL = " SELECT Processos.*   " & " FROM Obras " & " CROSS APPLY(SELECT * " & "               FROM vwDadosProc AS vdp" & "              WHERE vdp.Empresa_dproc = Empresa_obr" & "                AND vdp.Obra_dproc = cod_obr" & "                AND vdp.TipoProc_dproc = 26) AS Processos" & "              WHERE ApropriarCustoDtPgto_Obr = 1 "
                rstTemp = objDal.LoadSqlRecordset(strSQL)

                Do While Not rstTemp.EOF()

                    ''Buscar o desembolso pela Data de Pagamento
                    rstProcessos = objDal.LoadSqlRecordset(objGerProcPG.RetornarConsultaDesembolsoDataPgtoProcesso(rstTemp.Fields("Empresa_dproc").Value, rstTemp.Fields("Obra_dproc").Value, rstTemp.Fields("NumProc_dproc").Value, False))
                    ' A process is recorded when its payment-date disbursement query returns any
                    ' row.
                    If rstProcessos.RecordCount > 0 Then
                        strSQL = "INSERT INTO #temp(Empresa_dproc," & vbCrLf & _
                            "                  Obra_dproc," & vbCrLf & _
                            "                  NumProc_dproc," & vbCrLf & _
                            "                  NumCot_dproc," & vbCrLf & _
                            "                  NumOc_dproc, TipoDoc_Proc," & vbCrLf & _
                            "                  DataProc_dproc) "

                        ' IsDBNull values become the SQL word NULL instead of quoted text; the
                        ' type is always written as 26.
                        strSQL = strSQL & vbCrLf & _
                                "           VALUES(" & rstTemp.Fields("Empresa_dproc").Value & vbCrLf & _
                                "                 ,'" & rstTemp.Fields("Obra_dproc").Value & "'" & vbCrLf & _
                                "                 ," & rstTemp.Fields("NumProc_dproc").Value & vbCrLf & _
                                "                 ," & If(IsDBNull(rstTemp.Fields("NumCot_dproc").Value), "NULL", CStr(rstTemp.Fields("NumCot_dproc").Value)) & vbCrLf & _
                                "                 ," & If(IsDBNull(rstTemp.Fields("NumOc_dproc").Value), "NULL", CStr(rstTemp.Fields("NumOc_dproc").Value)) & vbCrLf & _
                                "                 ,26, " & vbCrLf & _
                                If(IsDBNull(rstTemp.Fields("DataProc_dproc").Value), "NULL", "'" & Format(rstTemp.Fields("DataProc_dproc").Value, "MM/dd/yyyy HH:mm:ss") & "'") & vbCrLf & _
                                "                  )"

                        ''NÃO FAZ SENTIDO EXIBIR A DATA COMO NULL, ONDE ESTA APROPRIANDO VALOR NO CUSTO

                        objDal.ExecuteSql(strSQL)

                        lngQtdeReg = lngQtdeReg + 1
                    End If


                    rstTemp.MoveNext()
                Loop

                ''Buscando os itens que estão apropriados manualmente, mas não atende a regra de Desembolso da Data de Pagamento
                rstProcessos = objDal.LoadSqlRecordset(objGerProcPG.RetornarConsultaProcessosComDiferencaDeCustoXDesembolsoDataPgto())
                ' The second pass adds processes whose manual cost allocation differs from the
                ' payment-date disbursement.
                Dim tipoProc As Integer
                Do While Not rstProcessos.EOF

                    ' The consulta does not return the process type, so it is looked up per
                    ' process by its key.
                    tipoProc = objGerProcPG.ConsultaTipoOrigemProcessoPagamentoPorChave(rstProcessos.Fields("Empresa_proc").Value, rstProcessos.Fields("Obra_proc").Value, rstProcessos.Fields("Num_Proc").Value)

                    ' Quotation, order and date are written as NULL for these rows.
                    strSQL = "INSERT INTO #temp(Empresa_dproc, Obra_dproc, NumProc_dproc, NumCot_dproc, NumOc_dproc, TipoDoc_Proc, DataProc_dproc) " & _
                                " VALUES(" & rstProcessos.Fields("Empresa_proc").Value & "," & "'" & rstProcessos.Fields("Obra_proc").Value & "'" & "," & rstProcessos.Fields("Num_Proc").Value & "," & "NULL" & ", " & "NULL" & "," & tipoProc & ", " & "NULL" & ")"

                    objDal.ExecuteSql(strSQL)
                    rstProcessos.MoveNext()
                Loop

                strSQL = "SELECT * FROM #temp"
            ' Check 62 runs the generation of actual compositions instead of building a query.
            Case 62 'As obras que possuem diferencas entre o planejado e a realizado, entao é gerada o realizado e depois atualizado o resultado total da grid
                strSQL = ""

                Dim ItObj As New GeracaoComposicaoReal
                ' GerarComposicaoRealMesesComDiferencaPlanejadoEAprovado replaces objRetorno,
                ' receiving the obra list, the current user from ContextoSeguranca and the text
                ' "R$".
                objRetorno = ItObj.GerarComposicaoRealMesesComDiferencaPlanejadoEAprovado(strObrasSel, Talledex.UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, "R$")

                ' A failure is returned with the generator's own message. On success, the end of
                ' the method overwrites Mensagem with the empty strSQL and sets Sucesso True.
                If objRetorno.Sucesso = False Then
                    Return objRetorno
                End If

            ' Check 63 only runs the deletion routine; no query is built, so Mensagem ends empty.
            Case 63 'Excluir registros duplicados das tabelas Notas, RegAceitos e NotasBM
                ExcluirRegistrosDuplicadosFluxoEntradaGe()
            ' Check 64 runs the GerPlanejamento SQL for SIs with negative balance and reads its
            ' rows from #temp, which that SQL must create.
            Case 64 'apresentando vinculos negativos abatidos com sis incorretas
                objGeracaoPlanObra = New Talledex.UAU.Comp.GerPlanejamento
                objDal.ExecuteSql(objGeracaoPlanObra.MontarConsultaSIsComSaldoNegativo(True, strObrasSel))

                strSQL = " SELECT * FROM #temp "
            ' Check 65 uses a fresh ValidacoesContrato whose SQL must leave its rows in #temp.
            Case 65    ''Itens de Processo vinculados em SI e Itens de Contrato que a soma de itens de processo é diferente da soma dos itens do contrato
                objValidacoes = New ValidacoesContrato
                objDal.ExecuteSql(objValidacoes.MontarConsultaItensProcessoVinculoSIFatDiretoInconsistente(0, "", 0, True))

                strSQL = " SELECT * FROM #temp "
            ' Check 66 calls the same builder as check 7, but with an empty obra list and 0
            ' instead of intAbertos.
            Case 66 ''Itens de Processo vinculados em Sis com custo menor que a soma de sis direto dos inscimos de processo
                objGeracaoPlanObra = New Talledex.UAU.Comp.GerPlanejamento
                objDal.ExecuteSql(objGeracaoPlanObra.MontarConsultaCustoMenorQueSIAprovada("", 0, True))

                strSQL = " SELECT * FROM #temp "
        End Select

        ' Normal exit: Mensagem carries the SQL for the chosen check; for the #temp-based checks
        ' it is only a read of the table filled above.
        objRetorno.Mensagem = strSQL
        objRetorno.Sucesso = True
        Return objRetorno
    End Function

End Class
