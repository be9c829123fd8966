' For each open stock entry (FEstoque with Status_est = 0) and each planned month of its
' ItemProcSi rows, the statement below works out how much of that entry's quantity the month still
' has to absorb and values it at ValUnitProc_item. The month's pending quantity is its planned
' quantity in process units minus what was already issued against that month. When G1G2_ins is 1,
' Qtde_itsi is divided by Fator_cu if the units match. Otherwise the planned value is divided by
' PrecoIdeal, which is the input's planned value over QtdeProc_item, or 1 when that is not
' positive. Filter clauses are built with _xxx suffixes and then pointed at stock (_est) or
' planned-item (_itsi) columns. The caller in the other part of the class drops any old
' #tabestoque first, because SELECT INTO cannot create a table that already exists.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp.MetodosGerais

Partial Public Class GerPlanejamentoObra


    ''' <summary>
    ''' Fills the temporary table #tabestoque with the value of stock still to be applied per
    ''' company, work, process, input and planned month. Nothing is returned, so callers read the
    ''' table on the same session. An empty process list or date leaves that filter out, and both
    ''' dates must be given for the date filter to apply.
    ''' </summary>
    Public Sub RetornaEstoquePorMes(strEmpObraSel As String, Optional ByVal strProcessoSel As String = "", Optional ByVal strDtIni As String = "", Optional ByVal strDtFim As String = "")
        'Seta a classe de métods gerais
        Dim strSql As String
        ' An empty string here means no company or work filter has been built yet.
        Dim strWhere As String = ""
        ' Stays empty unless both dates are valid. The Replace in the statement then adds nothing.
        Dim StrWherePlMs As String = ""
        ' Used only to build the company and work clause. Its output keeps whatever column names
        ' are passed in, which is why the _xxx placeholders survive until the statement is
        ' assembled.
        Dim clsGer As Talledex.UAU.Comp.GerObras = New Comp.GerObras
        ' Runs the single statement at the end. A direct caller must drop an existing #tabestoque
        ' beforehand and must not call this twice in a session without a drop, because the SELECT
        ' INTO below fails when the table exists. RetornaDiferencaVinculoPlAplicacaoEstoque does
        ' that drop before calling here.
        Dim clsEntity As DAL.SqlClientEntity = New DAL.SqlClientEntity

        ' A blank or whitespace-only selection leaves strWhere empty. The statement then adds no
        ' AND at all, instead of the " 1 = 1 " placeholder that RetornaItemProcSiComAplicacao
        ' uses, so an empty result from MontaWhereMultEmpresa also means no company filter.
        If Trim(strEmpObraSel) <> "" Then
            ' The column names keep the _xxx suffix so the same clause can be pointed at the stock
            ' columns when the statement is built.
            strWhere = clsGer.MontaWhereMultEmpresa(strEmpObraSel, "Empresa_xxx", "Obra_xxx")
        End If

        'Periodo de filtro
        If strDtIni <> "" AndAlso IsDate(strDtIni) AndAlso strDtFim <> "" AndAlso IsDate(strDtFim) Then
            'Garante o padrão de data
            strDtIni = FormatarDataBD(CDate(strDtIni), False)
            ' The formatted text is inserted as-is, with no quotes added here. The range is
            ' applied only to PlMes_itsi of the outer ItemProcSi join. The stock totals
            ' (QtdeTotal) and issued quantities inside the statement are not limited by it, so a
            ' month inside the range is still valued against stock and issues of the whole
            ' process.
            strDtFim = FormatarDataBD(CDate(strDtFim), False)
            ' The month filter is added only when both dates parse. A start date or end date given
            ' alone is dropped with no error. BETWEEN includes both ends of the range.
            StrWherePlMs = " AND PlMes_xxx BETWEEN " & strDtIni & " AND " & strDtFim & ""
        End If

        ' MontaListaProcessos throws ArgumentException on any entry that is not an integer, such
        ' as "5,x" or "5,,6". That happens before the statement is built, so nothing runs and
        ' #tabestoque is not created. A list already normalized by
        ' RetornaDiferencaVinculoPlAplicacaoEstoque passes through unchanged. The _est replacement
        ' filters the outer FEstoque rows. The correlated subqueries follow those rows' process,
        ' so they need no separate filter. The month's quantity is then chosen three ways. When
        ' pending is above the entry's stock, the whole stock is taken. When pending is below it
        ' and other months plan the same input, pending is split by the entry's share of all
        ' stock. For example, pending 4, entry 6 and total stock 12 give 4 × 6 / 12 = 2. In every
        ' other case the stock is scaled by Porcentual. Rows with nothing pending are removed
        ' before summing.
        If strProcessoSel <> "" Then
            ' From here on strProcessoSel holds an SQL fragment rather than the caller's list. It
            ' begins with AND so it can be appended straight after the other conditions.
            strProcessoSel = " AND NumProc_xxx IN (" & MontaListaProcessos(strProcessoSel) & ") "
        End If

        ' Builds one row per stock entry of an open stock (Status_est = 0) and planned month
        ' (PlMes_itsi), valued as SUM(QtdeAAplicar * ValUnitProc_item) and grouped by company,
        ' work, process, input and month. The quantity is cast to NUMERIC(30,18) before
        ' multiplying so the product keeps its precision, and only the sum is cut to 2 places. For
        ' example, 3.333333 units at 10.00 gives 33.33333, stored as 33.33.
        strSql = _
            " SELECT empresa_est, obra_est, numproc_est, ins_est, plmes_itsi, CAST(SUM(CAST(qtdeaaplicar AS NUMERIC(30,18)) * valunitproc_item)AS NUMERIC(30,2)) AS TOTAL " & vbCrLf & _
            " INTO #tabestoque FROM ( " & vbCrLf & _
            " SELECT    /*Calculando a quantidade a ser aplicada*/ " & vbCrLf & _
            "       /*Verificando se a quantidade mes da SI menos a quantidade de saida é maior que a quantidade em estoque*/ " & vbCrLf & _
            "       CASE WHEN (QtdeSIMesAplic - QtdeSaida) >  Qtde_Est THEN " & vbCrLf & _
            "           /*SIM*/ " & vbCrLf & _
            "           /*Calculando o percentual do estoque " & vbCrLf & _
            "           % Estoque = (Qtde_est / QtdeTotal)*/ " & vbCrLf & _
            "           ROUND(Qtde_est , CasaDecQtde) " & vbCrLf & _
            "           /*ROUND((ROUND(QtdeSIMesAplic , CasaDecQtde) - QtdeSaida) * (Qtde_est / QtdeTotal), CasaDecQtde)*/  " & vbCrLf & _
            "       /*Verificando se a quantidade Mes da SI menos a quantidade de saida é  menor que a quantidade em estoque*/ " & vbCrLf & _
            "       WHEN (QtdeSIMesAplic - QtdeSaida) <  Qtde_Est THEN " & vbCrLf & _
            "           /*SIM*/ " & vbCrLf & _
            "           /* " & vbCrLf & _
            "               Verifica se existe vinculo para outros meses, se existir o estoque deve ser divido para estes outros, portanto não pode ser considerado o valor cheio para o calculo " & vbCrLf & _
            "           */ " & vbCrLf & _
            "           /* Primerio verifica se não existe registro. (igual a zero) */ " & vbCrLf & _
            "           CASE WHEN (SELECT COUNT(*) as ExisteEmOutro FROM ItemProcSi AS TabSi2 WHERE TabSi2.Empresa_itsi = TabEstoque.Empresa_est AND TabSi2.Obra_itsi = TabEstoque.Obra_est AND TabSi2.InsumoProc_itsi = TabEstoque.Ins_est AND TabSi2.PlMes_Itsi <> TabEstoque.PlMes_itsi AND TabSi2.NumProc_Itsi = TabEstoque.NumProc_est) = 0 THEN " & vbCrLf & _
            "               /*SIM*/ " & vbCrLf & _
            "               ROUND(Qtde_est * Porcentual, CasaDecQtde) " & vbCrLf & _
            "           ELSE " & vbCrLf & _
            "               /*Calculando o percentual do estoque " & vbCrLf & _
            "               % Estoque = (Qtde_est / QtdeTotal)*/ " & vbCrLf & _
            "               ROUND((ROUND(QtdeSIMesAplic , CasaDecQtde) - QtdeSaida) * (Qtde_est / QtdeTotal), CasaDecQtde) " & vbCrLf & _
            "           END " & vbCrLf & _
            "       ELSE " & vbCrLf & _
            "           /*Usa a quantidade em estoque para não ter diferença em casa decimal*/ " & vbCrLf & _
            "           ROUND(Qtde_est * Porcentual, CasaDecQtde) " & vbCrLf & _
            "       END   AS QtdeAAPlicar,* " & vbCrLf & _
            "   FROM ( " & vbCrLf & _
            "           SELECT DISTINCT PLMes_itsi, NumEst_est, NumProc_est, Empresa_est, Obra_est, " & vbCrLf & _
            "                       Ins_est, " & vbCrLf & _
            "                           ROUND(Qtde_Est,CasaDecQtde_ProcPar) AS Qtde_Est, ValPrecoUnit_est, Status_est, ControlaEst_est, " & vbCrLf & _
            "                           (FEstoque.Qtde_est * FEstoque.ValPrecoUnit_est) AS Total, " & vbCrLf & _
            "                           ( " & vbCrLf & _
            "                               SELECT SUM(ROUND(FEst.Qtde_Est, DdProcParam.CasaDecQtde_ProcPar)) " & vbCrLf & _
            "                               FROM FEstoque as FEst " & vbCrLf & _
            "                               LEFT JOIN DadosProcParam AS DdProcParam " & vbCrLf & _
            "                                   ON DdProcParam.Empresa_ProcPar = FEst.Empresa_est " & vbCrLf & _
            "                                   AND DdProcParam.Obra_ProcPar = FEst.Obra_est " & vbCrLf & _
            "                                   AND DdProcParam.NumProc_ProcPar = FEst.NumProc_est " & vbCrLf & _
            "                               WHERE FEst.Empresa_est = FEstoque.Empresa_est " & vbCrLf & _
            "                                   AND FEst.Obra_Est = FEstoque.Obra_est " & vbCrLf & _
            "                                   AND FEst.Ins_Est = FEstoque.Ins_est " & vbCrLf & _
            "                                   AND FEst.NumProc_Est = FEstoque.NumProc_est " & vbCrLf & _
            "                           ) AS QtdeTotal, " & vbCrLf & _
            "                             QtdeProc_item, ValUnitProc_item, " & vbCrLf & _
            "                           CasaDecQtde_ProcPar as CasaDecQtde, CasaDecPreco_ProcPar as CasaDecPreco, " & vbCrLf & _
            "                           COALESCE(( " & vbCrLf & _
            "                               SELECT SUM(ROUND(COALESCE(Saida.Qtde_sai, 0), DdProcParam.CasaDecQtde_ProcPar)) " & vbCrLf & _
            "                               FROM SAIDA " & vbCrLf & _
            "                               INNER JOIN ItensRequisicoes " & vbCrLf & _
            "                                   ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq " & vbCrLf & _
            "                                   AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq " & vbCrLf & _
            "                                   AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq " & vbCrLf & _
            "                                   AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq " & vbCrLf & _
            "                                   AND Saida.Ins_sai = ItensRequisicoes.Ins_ireq " & vbCrLf & _
            "                               LEFT JOIN DadosProcParam AS DdProcParam " & vbCrLf & _
            "                                   ON DdProcParam.Empresa_ProcPar = Saida.Empresa_sai " & vbCrLf & _
            "                                   AND DdProcParam.Obra_ProcPar = Saida.Obra_sai " & vbCrLf & _
            "                                   AND DdProcParam.NumProc_ProcPar = Saida.NumProc_sai " & vbCrLf & _
            "                               WHERE Saida.Empresa_sai = FEstoque.Empresa_est " & vbCrLf & _
            "                                   AND Saida.Obra_sai = FEstoque.Obra_est " & vbCrLf & _
            "                                   AND Saida.Ins_Sai = FEstoque.Ins_est " & vbCrLf & _
            "                                   AND Saida.NumProc_Sai = FEstoque.NumProc_est " & vbCrLf & _
            "                                   AND ItensRequisicoes.MesPl_Ireq = ItemProcSi.PLMes_itsi " & vbCrLf & _
            "                           ) ,0 )AS QtdeSaida , " & vbCrLf & _
            "                           (/*Buscando a quantidade da SI por mês*/ " & vbCrLf & _
            "                               SELECT /*Calculando a quantidade da SI's seja ela do tipo quantidade ou verba*/ " & vbCrLf & _
            "                                       COALESCE(SUM(CASE WHEN G1G2_ins = 1 THEN " & vbCrLf & _
            "                                                       CASE WHEN UnidPL_cu = UnidProc_Item THEN " & vbCrLf & _
            "                                                           (Qtde_itsi / COALESCE(Fator_cu, 1)) " & vbCrLf & _
            "                                                       ELSE " & vbCrLf & _
            "                                                           Qtde_itsi " & vbCrLf & _
            "                                                       END " & vbCrLf & _
            "                                                   ELSE " & vbCrLf & _
            "                                                       /*Total da SI's dividido pelo preço ideal do item do processo */ " & vbCrLf & _
            "                                                       ((Qtde_itsi  * Preco_itsi )  ) / PrecoIdeal " & vbCrLf & _
            "                                                   END) " & vbCrLf & _
            "                                               , 0) AS QtdeSI " & vbCrLf & _
            "                               FROM ( " & vbCrLf & _
            "                                       SELECT DISTINCT  /*OBS.: O preço ideal não pode ser formatado pela configuração de preço do processo, senão fica errado a precisão do calculo " & vbCrLf & _
            "                                                       --> Localizando o preço ideal 'CASE WHEN (TotalSiItem / Itens_Proc.QtdeProc_item) <=0 THEN 1 ELSE (TotalSiItem / Itens_Proc.QtdeProc_item) '*/ " & vbCrLf & _
            "                                                       CASE WHEN ((SELECT SUM((Qtde_itsi * Preco_itsi)) AS Total " & vbCrLf & _
            "                                                                   FROM ItemProcSI AS IPS " & vbCrLf & _
            "                                                                   WHERE IPS.Empresa_itsi = IPSi.Empresa_itsi " & vbCrLf & _
            "                                                                         AND IPS.Obra_itsi = IPSi.Obra_itsi " & vbCrLf & _
            "                                                                         AND IPS.NumProc_itsi = IPSi.NumProc_itsi " & vbCrLf & _
            "                                                                         AND IPS.InsumoProc_itsi = IPSi.InsumoProc_itsi) / IP.QtdeProc_item) <=0 THEN 1 " & vbCrLf & _
            "                                                            ELSE ((SELECT SUM((Qtde_itsi * Preco_itsi) ) AS Total " & vbCrLf & _
            "                                                                   FROM ItemProcSI AS IPS " & vbCrLf & _
            "                                                                   WHERE IPS.Empresa_itsi = IPSi.Empresa_itsi " & vbCrLf & _
            "                                                                         AND IPS.Obra_itsi = IPSi.Obra_itsi " & vbCrLf & _
            "                                                                         AND IPS.NumProc_itsi = IPSi.NumProc_itsi " & vbCrLf & _
            "                                                                         AND IPS.InsumoProc_itsi = IPSi.InsumoProc_itsi) / IP.QtdeProc_item) " & vbCrLf & _
            "                                                       END AS PrecoIdeal, " & vbCrLf & _
            "                                                       PLMes_itsi, TabI.G1G2_Ins, NumProc_est, Ins_est, Qtde_ItSi, Preco_itsi, " & vbCrLf & _
            "                                                        COALESCE(Fator_cu, 1) AS Fator_cu, UnidPL_cu,  Empresa_est, Obra_est, NumCot_est, CodInsProc_item,  Qtde_Est, UnidProc_Item, " & vbCrLf & _
            "                                                       CAST(( /*Buscando o total do item por por mes de SI*/ " & vbCrLf & _
            "                                                               SELECT SUM((Qtde_itsi * Preco_itsi) ) AS Total FROM ItemProcSI AS IPS " & vbCrLf & _
            "                                                               WHERE IPS.Empresa_itsi = IPSi.Empresa_itsi " & vbCrLf & _
            "                                                                   AND IPS.Obra_itsi = IPSi.Obra_itsi " & vbCrLf & _
            "                                                                   AND IPS.NumProc_itsi = IPSi.NumProc_itsi " & vbCrLf & _
            "                                                                   AND IPS.InsumoProc_itsi = IPSi.InsumoProc_itsi " & vbCrLf & _
            "                                                                   AND IPS.PLMes_itsi = IPSi.PlMes_itsi " & vbCrLf & _
            "                                                           ) AS NUMERIC(18,6)) AS TotalItemMes, " & vbCrLf & _
            "                                                       ( /*Total de SI do item*/ " & vbCrLf & _
            "                                                           SELECT SUM((Qtde_itsi * Preco_itsi)) AS Total FROM ItemProcSI AS IPS " & vbCrLf & _
            "                                                           WHERE IPS.Empresa_itsi = IPSi.Empresa_itsi " & vbCrLf & _
            "                                                               AND IPS.Obra_itsi = IPSi.Obra_itsi " & vbCrLf & _
            "                                                               AND IPS.NumProc_itsi = IPSi.NumProc_itsi " & vbCrLf & _
            "                                                               AND IPS.InsumoProc_itsi = IPSi.InsumoProc_itsi) as TotalSiItem , " & vbCrLf & _
            "                                                       COALESCE((/*Quantidade de saida*/ " & vbCrLf & _
            "                                                           SELECT COALESCE(SUM(Qtde_sai),0) AS QtdeSaida " & vbCrLf & _
            "                                                           FROM Saida " & vbCrLf & _
            "                                                           INNER JOIN ItensRequisicoes " & vbCrLf & _
            "                                                               ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq " & vbCrLf & _
            "                                                               AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq " & vbCrLf & _
            "                                                               AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq " & vbCrLf & _
            "                                                               AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq " & vbCrLf & _
            "                                                               AND Saida.Ins_sai = ItensRequisicoes.Ins_ireq " & vbCrLf & _
            "                                                           WHERE Empresa_sai = FE.Empresa_est " & vbCrLf & _
            "                                                               AND Obra_sai = FE.Obra_est " & vbCrLf & _
            "                                                               AND Ins_Sai = FE.Ins_est " & vbCrLf & _
            "                                                               AND NumProc_Sai = FE.NumProc_est " & vbCrLf & _
            "                                                               AND MesPl_Ireq = IPSi.PLMes_itsi " & vbCrLf & _
            "                                                       ),0) AS QtdeSaida, " & vbCrLf & _
            "                                                       ( /*Quantidade total de estoque*/ " & vbCrLf & _
            "                                                           SELECT SUM(Qtde_Est) " & vbCrLf & _
            "                                                           FROM FEstoque AS FEst " & vbCrLf & _
            "                                                           WHERE FEst.Empresa_est = FE.Empresa_est " & vbCrLf & _
            "                                                               AND FEst.Obra_Est = FE.Obra_est " & vbCrLf & _
            "                                                               AND FEst.Ins_Est = FE.Ins_est " & vbCrLf & _
            "                                                               AND FEst.NumProc_Est = FE.NumProc_est " & vbCrLf & _
            "                                                       ) AS QtdeTotal " & vbCrLf & _
            "                                       FROM FEstoque AS FE " & vbCrLf & _
            "                                       INNER JOIN Itens_Proc AS IP " & vbCrLf & _
            "                                           ON FE.Empresa_est = Empresa_item " & vbCrLf & _
            "                                           AND FE.Obra_est = ObraProc_item " & vbCrLf & _
            "                                           AND FE.NumProc_est = NumProc_item " & vbCrLf & _
            "                                           AND FE.Ins_est = CodInsProc_item " & vbCrLf & _
            "                                       INNER JOIN ItemProcSi AS IPSi " & vbCrLf & _
            "                                           ON IPSi.Empresa_itsi = IP.Empresa_item " & vbCrLf & _
            "                                           AND IPSi.Obra_itsi = IP.ObraProc_item " & vbCrLf & _
            "                                           AND IPSi.NumProc_itsi = IP.NumProc_item " & vbCrLf & _
            "                                           AND IPSi.InsumoProc_itsi = IP.CodInsProc_item " & vbCrLf & _
            "                                       LEFT JOIN Insumos AS TabI " & vbCrLf & _
            "                                           ON TabI.Cod_ins = IPSi.InsumoPl_Itsi " & vbCrLf & _
            "                                           AND TabI.Obra_ins = FE.Obra_est " & vbCrLf & _
            "                                           AND TabI.Empresa_ins = FE.Empresa_est " & vbCrLf & _
            "                                       LEFT OUTER JOIN ConversaoUnid AS CnU " & vbCrLf & _
            "                                           ON IP.UnidProc_item = CnU.UnidPL_cu " & vbCrLf & _
            "                                           AND TabI.Unid_ins = CnU.UnidConvertida_cu " & vbCrLf & _
            "                                       WHERE FE.Empresa_est = FEstoque.Empresa_est " & vbCrLf & _
            "                                           AND FE.Status_est = 0 " & vbCrLf & _
            "                                           AND FE.Obra_est = FEstoque.Obra_est " & vbCrLf & _
            "                                           AND FE.NumProc_est = FEstoque.NumProc_est " & vbCrLf & _
            "                                           AND IPSi.PlMes_itsi =  ItemProcSi.PlMes_itsi " & vbCrLf & _
            "                                           AND FE.NumEst_est = FEstoque.NumEst_est " & vbCrLf & _
            "                                    ) AS TabQtdeSIMesAplic " & vbCrLf & _
            "                           ) AS QtdeSIMesAplic, " & vbCrLf & _
            "                           (/*Buscando o Porcentual da SI mês*/ " & vbCrLf & _
            "                               SELECT /*Calculando o Porcentual da SI para o estoque Mês*/ " & vbCrLf & _
            "                                       COALESCE(SUM(CASE WHEN G1G2_ins = 1 THEN " & vbCrLf & _
            "                                                       CASE WHEN UnidPL_cu = UnidProc_Item THEN " & vbCrLf & _
            "                                                           ((Qtde_itsi / COALESCE(Fator_cu, 1)) * (Preco_itsi * COALESCE(Fator_cu, 1))) / TotalItemMes " & vbCrLf & _
            "                                                       ELSE " & vbCrLf & _
            "                                                           (Qtde_itsi  * Preco_itsi ) / TotalItemMes " & vbCrLf & _
            "                                                       END " & vbCrLf & _
            "                                                   ELSE " & vbCrLf & _
            "                                                       ((Qtde_itsi  * Preco_itsi)) / TotalItemMes " & vbCrLf & _
            "                                                   END) " & vbCrLf & _
            "                                               , 0) AS Porc " & vbCrLf & _
            "                               FROM ( " & vbCrLf & _
            "                                       SELECT DISTINCT  /*OBS.: O preço ideal não pode ser formatado pela configuração de preço do processo, senão fica errado a precisão do calculo " & vbCrLf & _
            "                                                       --> Localizando o preço ideal 'CASE WHEN (TotalSiItem / Itens_Proc.QtdeProc_item) <=0 THEN 1 ELSE (TotalSiItem / Itens_Proc.QtdeProc_item) '*/ " & vbCrLf & _
            "                                                       CASE WHEN (( " & vbCrLf & _
            "                                                                   SELECT SUM((Qtde_itsi * Preco_itsi) ) AS Total " & vbCrLf & _
            "                                                                   FROM ItemProcSI AS IPS " & vbCrLf & _
            "                                                                   WHERE IPS.Empresa_itsi = IPSi.Empresa_itsi " & vbCrLf & _
            "                                                                       AND IPS.Obra_itsi = IPSi.Obra_itsi " & vbCrLf & _
            "                                                                       AND IPS.NumProc_itsi = IPSi.NumProc_itsi " & vbCrLf & _
            "                                                                       AND IPS.InsumoProc_itsi = IPSi.InsumoProc_itsi) / IP.QtdeProc_item) <=0 THEN 1 ELSE (( " & vbCrLf & _
            "                                                                                                                                          SELECT SUM((Qtde_itsi * Preco_itsi) ) AS Total " & vbCrLf & _
            "                                                                                                                                          FROM ItemProcSI AS IPS " & vbCrLf & _
            "                                                                                                                                          WHERE IPS.Empresa_itsi = IPSi.Empresa_itsi " & vbCrLf & _
            "                                                                                                                                              AND IPS.Obra_itsi = IPSi.Obra_itsi " & vbCrLf & _
            "                                                                                                                                              AND IPS.NumProc_itsi = IPSi.NumProc_itsi " & vbCrLf & _
            "                                                                                                                                              AND IPS.InsumoProc_itsi = IPSi.InsumoProc_itsi) / IP.QtdeProc_item) END AS PrecoIdeal, " & vbCrLf & _
            "                                                               PLMes_itsi, TabI.G1G2_Ins, " & vbCrLf & _
            "                                                               NumProc_est, Ins_est, Qtde_ItSi, Preco_itsi, COALESCE(Fator_cu, 1) AS Fator_cu, UnidPL_cu,  Empresa_est, Obra_est, NumCot_est, CodInsProc_item,  Qtde_Est, UnidProc_Item, " & vbCrLf & _
            "                                                       CAST((/*Buscando o total do item por por mes de SI*/ " & vbCrLf & _
            "                                                               SELECT SUM((Qtde_itsi * Preco_itsi) ) AS Total " & vbCrLf & _
            "                                                               FROM ItemProcSI AS IPS " & vbCrLf & _
            "                                                               WHERE IPS.Empresa_itsi = IPSi.Empresa_itsi " & vbCrLf & _
            "                                                                   AND IPS.Obra_itsi = IPSi.Obra_itsi " & vbCrLf & _
            "                                                                   AND IPS.NumProc_itsi = IPSi.NumProc_itsi " & vbCrLf & _
            "                                                                   AND IPS.InsumoProc_itsi = IPSi.InsumoProc_itsi " & vbCrLf & _
            "                                                                   AND IPS.PLMes_itsi = IPSi.PlMes_itsi " & vbCrLf & _
            "                                                           ) AS NUMERIC(18,6)) AS TotalItemMes, " & vbCrLf & _
            "                                                       (/*Total de SI do item*/ " & vbCrLf & _
            "                                                           SELECT SUM((Qtde_itsi * Preco_itsi) ) AS Total " & vbCrLf & _
            "                                                           FROM ItemProcSI AS IPS " & vbCrLf & _
            "                                                           WHERE IPS.Empresa_itsi = IPSi.Empresa_itsi " & vbCrLf & _
            "                                                               AND IPS.Obra_itsi = IPSi.Obra_itsi " & vbCrLf & _
            "                                                               AND IPS.NumProc_itsi = IPSi.NumProc_itsi " & vbCrLf & _
            "                                                               AND IPS.InsumoProc_itsi = IPSi.InsumoProc_itsi) as TotalSiItem , " & vbCrLf & _
            "                                                       COALESCE((/*Quantidade de saida*/ " & vbCrLf & _
            "                                                           SELECT COALESCE(SUM(Qtde_sai),0) AS QtdeSaida " & vbCrLf & _
            "                                                           FROM Saida " & vbCrLf & _
            "                                                           INNER JOIN ItensRequisicoes " & vbCrLf & _
            "                                                               ON Saida.Empresa_sai = ItensRequisicoes.Empresa_ireq " & vbCrLf & _
            "                                                               AND Saida.NumProc_sai = ItensRequisicoes.NumProc_ireq " & vbCrLf & _
            "                                                               AND Saida.NumRequisicao_Sai = ItensRequisicoes.NumRequisicao_ireq " & vbCrLf & _
            "                                                               AND Saida.NumSai_sai = ItensRequisicoes.NumEst_ireq " & vbCrLf & _
            "                                                               AND Saida.Ins_sai = ItensRequisicoes.Ins_ireq " & vbCrLf & _
            "                                                           WHERE Empresa_sai = FE.Empresa_est " & vbCrLf & _
            "                                                               AND Obra_sai = FE.Obra_est " & vbCrLf & _
            "                                                               AND Ins_Sai = FE.Ins_est " & vbCrLf & _
            "                                                               AND NumProc_Sai = FE.NumProc_est " & vbCrLf & _
            "                                                               AND MesPl_Ireq = IPSi.PLMes_itsi " & vbCrLf & _
            "                                                       ), 0) AS QtdeSaida, " & vbCrLf & _
            "                                                       ( /*Quantidade total de estoque*/ " & vbCrLf & _
            "                                                           SELECT SUM(Qtde_Est) " & vbCrLf & _
            "                                                           FROM FEstoque AS FEst " & vbCrLf & _
            "                                                           WHERE FEst.Empresa_est = FE.Empresa_est " & vbCrLf & _
            "                                                               AND FEst.Obra_Est = FE.Obra_est " & vbCrLf & _
            "                                                               AND FEst.Ins_Est = FE.Ins_est " & vbCrLf & _
            "                                                               AND FEst.NumProc_Est = FE.NumProc_est " & vbCrLf & _
            "                                                       ) AS QtdeTotal " & vbCrLf & _
            "                                       FROM FEstoque AS FE " & vbCrLf & _
            "                                       INNER JOIN Itens_Proc AS IP " & vbCrLf & _
            "                                           ON FE.Empresa_est = Empresa_item " & vbCrLf & _
            "                                           AND FE.Obra_est = ObraProc_item " & vbCrLf & _
            "                                           AND FE.NumProc_est = NumProc_item " & vbCrLf & _
            "                                           AND FE.Ins_est = CodInsProc_item " & vbCrLf & _
            "                                       INNER JOIN ItemProcSi AS IPSi " & vbCrLf & _
            "                                           ON IPSi.Empresa_itsi = IP.Empresa_item " & vbCrLf & _
            "                                           AND IPSi.Obra_itsi = IP.ObraProc_item " & vbCrLf & _
            "                                           AND IPSi.NumProc_itsi = IP.NumProc_item " & vbCrLf & _
            "                                           AND IPSi.InsumoProc_itsi = IP.CodInsProc_item " & vbCrLf & _
            "                                       LEFT JOIN Insumos AS TabI " & vbCrLf & _
            "                                           ON TabI.Cod_ins = IPSi.InsumoPl_Itsi " & vbCrLf & _
            "                                           AND TabI.Obra_ins = FE.Obra_est " & vbCrLf & _
            "                                           AND TabI.Empresa_ins = FE.Empresa_est " & vbCrLf & _
            "                                       LEFT OUTER JOIN ConversaoUnid AS CnU " & vbCrLf & _
            "                                           ON IP.UnidProc_item = CnU.UnidPL_cu " & vbCrLf & _
            "                                           AND TabI.Unid_ins = CnU.UnidConvertida_cu " & vbCrLf & _
            "                                       WHERE FE.Empresa_est = FEstoque.Empresa_est " & vbCrLf & _
            "                                           AND FE.Status_est = 0 " & vbCrLf & _
            "                                           AND FE.Obra_est = FEstoque.Obra_est " & vbCrLf & _
            "                                           AND FE.NumProc_est = FEstoque.NumProc_est " & vbCrLf & _
            "                                           AND IPSi.PlMes_itsi =  ItemProcSi.PlMes_itsi " & vbCrLf & _
            "                                           AND FE.NumEst_est = FEstoque.NumEst_est " & vbCrLf & _
            "                                       ) AS TabPorcentual " & vbCrLf & _
            "                           ) AS Porcentual " & vbCrLf & _
            "       FROM FEstoque " & vbCrLf & _
            "       INNER JOIN Itens_Proc " & vbCrLf & _
            "           ON Empresa_est = Empresa_item " & vbCrLf & _
            "           AND Obra_est = ObraProc_item " & vbCrLf & _
            "           AND NumProc_est = NumProc_item " & vbCrLf & _
            "           AND Ins_est = CodInsProc_item " & vbCrLf & _
            "       INNER JOIN ItemProcSi " & vbCrLf & _
            "           ON Empresa_itsi = Empresa_item " & vbCrLf & _
            "           AND Obra_itsi = ObraProc_item " & vbCrLf & _
            "           AND NumProc_itsi = NumProc_item " & vbCrLf & _
            "           AND InsumoProc_itsi = CodInsProc_item " & vbCrLf & _
            "       LEFT JOIN DadosProcParam " & vbCrLf & _
            "           ON Empresa_ProcPar = Itens_Proc.Empresa_item " & vbCrLf & _
            "           AND Obra_ProcPar = Itens_Proc.ObraProc_Item " & vbCrLf & _
            "           AND NumProc_ProcPar = Itens_Proc.NumProc_Item " & vbCrLf & _
            "       WHERE Status_est = 0 " & vbCrLf & _
            "           " & If(strWhere <> "", "AND " & Replace(strWhere, "_xxx", "_est"), "") & vbCrLf & _
            Replace(StrWherePlMs, "_xxx", "_itsi") & vbCrLf & _
            Replace(strProcessoSel, "_xxx", "_est") & vbCrLf & _
            "       ) AS TabEstoque " & vbCrLf & _
            "   /*Filtrando somente o que será aplicado*/ " & vbCrLf & _
            "   WHERE (QtdeSIMesAplic - COALESCE(QtdeSaida, 0)) > 0 " & vbCrLf & _
            " ) AS TABAAPLICAR " & vbCrLf & _
            " GROUP BY Empresa_est, Obra_est, NumProc_est, Ins_est, PlMes_itsi " & vbCrLf & _
            " /*ORDENAÇÃO*/ " & vbCrLf & _
            " ORDER BY Empresa_est, Obra_est, NumProc_est, Ins_est, PLMes_itsi "
        ' The whole statement runs as one text batch with no parameters. Every filter value is
        ' therefore already part of the text, and the only output is #tabestoque.
        clsEntity.ExecuteSql(strSql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

    End Sub

    ' MontaListaProcessos stands once, in GerPlanejamentoObra.6.vb.
#If False Then
    ''' <summary>
    ''' Turns a comma-separated process list into the body of an SQL IN list, without the
    ''' parentheses. Item order is kept, and duplicates are not removed.
    ''' </summary>
    Private Function MontaListaProcessos(strLista As String) As String
        Dim itens As New System.Collections.Generic.List(Of String)
        ' The comma is always a separator, even inside quotes. For example, 'A,B' is split into
        ' two separate items.
        For Each strItem As String In strLista.Split(","c)
            ' Trimming comes before both the number test and the quote test, so " 'AB' " is
            ' treated exactly like 'AB'.
            Dim strValor As String = strItem.Trim()
            ' Only read when TryParse returns True. On failure TryParse sets it to 0, and the text
            ' branch ignores it.
            Dim lngValor As Long
            ' Integer parsing allows surrounding spaces and a leading sign, and always uses the
            ' invariant culture. So " 007" becomes 7 and "+5" becomes 5. A number outside the Long
            ' range fails to parse and is sent as quoted text.
            If Long.TryParse(strValor, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, lngValor) Then
                ' Writing the parsed value back gives plain digits with a leading minus for
                ' negatives, so "-0" and "+0" both become 0.
                itens.Add(lngValor.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Else
                ' One surrounding pair of quotes is removed first, so an item passed already
                ' quoted, such as 'AB', is not quoted twice and ends as 'AB' again.
                If strValor.Length >= 2 AndAlso strValor.StartsWith("'") AndAlso strValor.EndsWith("'") Then
                    ' Substring(1, Length - 2) keeps the text between the outer quotes. For
                    ' example, 'AB' has length 4 and gives Substring(1, 2) = AB, and '' has length
                    ' 2 and gives an empty string, which is then sent as ''.
                    strValor = strValor.Substring(1, strValor.Length - 2)
                End If
                ' Any non-numeric item is sent as a quoted text literal with its inner quotes
                ' doubled. For example, O'Neil becomes 'O''Neil'. An empty item, as in "1,,2",
                ' becomes '' and the list reads 1,'',2.
                itens.Add("'" & strValor.Replace("'", "''") & "'")
            End If
        Next
        ' Items are joined with commas and no spaces. An empty input gives a single '' item, not
        ' an empty list.
        Return String.Join(",", itens)
    End Function
#End If

End Class
