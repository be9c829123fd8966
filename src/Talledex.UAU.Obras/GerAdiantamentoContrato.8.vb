' Prepares the database side of linking a process's amounts to contract items. One method
' recreates two session temporary tables, #siprocesso and #siadiant, with fixed columns and
' collations. Another builds, without running it, a SQL string that lists the contract items
' reachable from a given empresa, obra, processo and contrato, with each item's open balance and
' the part of the process value allocated to it. The two methods share no state, neither calls the
' other, and the built query does not read the temporary tables. tipoSqlRetorno chooses between a
' vwDesembolso source and a linked-process source, and the caller runs the returned text.
Imports Talledex.UAU.Comp.Reports
Imports Talledex.UAU.Obras.Dados
Imports System.Guid
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports UAUADODB
Imports UAU.CalculoParcelas.Model
Imports Talledex.UAU.TeldeLin.Dados
Imports UAULog = Talledex.UAU.Log
Imports Talledex.UAU.Fiscal.Dados
Imports Talledex.UAU.Obras.Enumeradores
Imports UAU.ContratosObras.Model


Partial Public Class GerAdiantamentoContrato

    ''' <summary>
    ''' Drops and recreates the two staging tables so each call starts with empty tables. The #
    ''' prefix makes them local temporary tables, which exist only for the database session that
    ''' created them, so any code that fills or reads them has to run in that same session.
    ''' </summary>
    Public Sub CriarTabTempVinculoFatDireto()

        Dim dalEntity As New Talledex.UAU.DAL.SqlClientEntity()
        Dim cSql As String

        Try
            ' OBJECT_ID on the tempdb name with type 'U' returns NULL when this session has no
            ' such temp table, so the drop runs only when the table already exists. Without this
            ' check, CREATE TABLE below would fail on a second call in the same session.
            dalEntity.ExecuteSql(" IF OBJECT_ID(N'TEMPDB..#siadiant',N'U') IS NOT NULL 
                             DROP TABLE #siadiant ")

            ' Both drops run before either create, so neither table keeps rows from an earlier
            ' call in the session.
            dalEntity.ExecuteSql(" IF OBJECT_ID(N'TEMPDB..#siprocesso',N'U') IS NOT NULL 
                             DROP TABLE #siprocesso ")

            ' In #siprocesso every column is NOT NULL except saldosi_tmp. Code columns use
            ' database_default so that comparisons with permanent tables in the current database
            ' do not raise a collation conflict with tempdb's default. Description and unit
            ' columns use a case- and accent-insensitive collation. id_tmp gives each inserted row
            ' an increasing number starting at 1.
            cSql = " CREATE TABLE #siprocesso " &
               "(insproc_tmp varchar(267) COLLATE database_default NOT NULL, " &
               "ins_tmp varchar(10) COLLATE database_default NOT NULL, " &
               "descrins_tmp varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , " &
               "unid_tmp varchar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , " &
               "total_tmp numeric(18, 6) NOT NULL , " &
               "valabater_tmp numeric(18, 6) NOT NULL , " &
               "serv_tmp varchar(10) COLLATE database_default NOT NULL, " &
               "descrserv_tmp varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , " &
               "itempl_tmp varchar(50) COLLATE database_default NOT NULL, " &
               "contrato_tmp Int NOT NULL , " &
               "produto_tmp Int NOT NULL, " &
               "mes_tmp datetime NOT NULL, " &
               "tipo_tmp tinyint NOT NULL, " &
               "idsiad_tmp Int NOT NULL, " &
               "saldosi_tmp numeric(18, 6) NULL, " &
               "id_tmp int IDENTITY (1, 1) NOT NULL)"

            dalEntity.ExecuteSql(cSql)

            ' Unlike #siprocesso, #siadiant allows NULL in insproc_tmp and mes_tmp. It adds
            ' nullable contract-item columns (itemcont_tmp, codservmatcont_tmp, descrcont_tmp,
            ' unidcont_tmp). It also stores a balance, a linked total and an approved total per
            ' row, plus numchaveadsi_tmp, text of up to 800 characters.
            cSql = " CREATE TABLE #siadiant " &
                "(insproc_tmp varchar(267) COLLATE database_default NULL, " &
                "ins_tmp varchar(10) COLLATE database_default NOT NULL, " &
                "descrins_tmp varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , " &
                "unid_tmp varchar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , " &
                "valor_tmp numeric(18, 6) NOT NULL , " &
                "serv_tmp varchar(10) COLLATE database_default NOT NULL, " &
                "descrserv_tmp varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , " &
                "itempl_tmp varchar(50) COLLATE database_default NOT NULL, " &
                "itemcont_tmp Smallint NULL, " &
                "codservmatcont_tmp varchar(10) NULL, " &
                "descrcont_tmp varchar(255) NULL, " &
                "unidcont_tmp varchar(5) NULL, " &
                "contrato_tmp Int NOT NULL, " &
                "produto_tmp Int NOT NULL, " &
                "mes_tmp datetime NULL, " &
                "id_tmp int IDENTITY (1, 1) NOT NULL, " &
                "saldo_tmp numeric(18, 6) NOT NULL, " &
                "totalvincitem_tmp numeric(18, 6) NOT NULL, " &
                "totalaprovsi_tmp numeric(18, 6) NOT NULL, " &
                "numchaveadsi_tmp varchar(800) COLLATE database_default NULL)"

            dalEntity.ExecuteSql(cSql)

        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace for the caller. A failure
            ' leaves in place any table that was already created.
            Throw

        End Try
    End Sub

#Region "SAPContratoItensSipulacao"

    ''' <summary>
    ''' Returns SQL text only. empresa, contrato and processo are concatenated as numbers, and obra
    ''' as a quoted literal with its apostrophes doubled, so an obra containing an apostrophe stays
    ''' inside the literal. tipoSqlRetorno 3 selects the linked-process query and every other value
    ''' selects the vwDesembolso query. novoVinculo affects only the vwDesembolso query.
    ''' considerarSaldoZerado decides whether rows with a balance of exactly zero are kept (True,
    ''' the default) or dropped.
    ''' </summary>
    Public Function RetornaSqlVincAdiantContrato(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer, ByVal contrato As Integer, ByVal tipoSqlRetorno As Integer, ByVal novoVinculo As Boolean, Optional ByVal considerarSaldoZerado As Boolean = True) As String
        ' The two branches cover every value of tipoSqlRetorno and each assigns sCampos from
        ' scratch, so the empty initial value is never returned.
        Dim cSql As String, sCampos As String = ""

        Dim cColunaNumAdSi As String

        Dim cSqlAprovItensNovoModelo As String

        ' Used only to fetch the approved-items SQL fragment that both branches splice into their
        ' FROM clause.
        Dim gerContratosCOM As New GerContratosCOM()

        Try
            If tipoSqlRetorno <> 3 Then

                ' Coluna comum a todas as origens de dados
                cColunaNumAdSi =
                " (SELECT TOP 1 acs.Num_AdSi FROM AdContSi acs " &
                " Where acs.Empresa_AdSi = " & empresa & " " &
                " AND acs.Obra_AdSi = '" & Replace(obra, "'", "''") & "' " &
                " AND acs.NumContrato_AdSi = " & contrato & " " &
                " AND acs.NumProc_AdSi = " & processo & " " &
                " AND acs.InsumoProc_AdSi = Resultado.INSUMOPROC  " &
                " AND acs.Item_AdSi = Resultado.Item_contpl  " &
                " AND acs.Prod_AdSi = Resultado.Produto_contpl  " &
                " AND acs.Contrato_AdSi = Resultado.Contrato_contpl  " &
                " AND acs.Comp_AdSi = Resultado.Serv_contpl  " &
                " AND acs.InsumoPL_AdSi = Resultado.Ins_contpl  " &
                " AND acs.PLMes_AdSi = Resultado.Mes   " &
                " AND acs.ItemCont_AdSi = Resultado.Item_ItSi  " &
            ") AS Num_AdSi"

                ' The outer SELECT keeps every Tabela column, exposes ValorCalc as Valor, and
                ' repeats the grand total of ValorCalc on every row through SUM() OVER (), so no
                ' second query is needed for the total. Num_AdSi, built just above, is the first
                ' AdContSi number matching the row's full key: process insumo, planning item,
                ' product, contract, service, insumo, month and contract item. It is NULL when no
                ' such AdContSi row exists yet.
                sCampos = " SELECT Tabela.*, ValorCalc Valor, SUM(ValorCalc) OVER () AS ValorTotal "

                ' ValorCalc spreads the process value over the contract items of one planning line
                ' in proportion to their balances, partitioned by product, contract, item,
                ' service, insumo and process insumo. Example: ValorProcesso 900 with item
                ' balances 200 and 100 gives 900*200/300 = 600 and 900*100/300 = 300. A row whose
                ' balance is 0 takes factor 1 and so receives the whole ValorProcesso. InsumoProc
                ' is code plus description, taken from InsumosGeral or Composicoes, and is NULL
                ' when neither table has the code.
                sCampos = sCampos & "   FROM(  SELECT Ins_contpl, DescInsPl_Des, Unid_ins, " &
                 "CAST( ValorProcesso * CASE WHEN SaldoSiItem = 0 THEN 1 ELSE (ISNULL((SaldoSiItem / SUM(SaldoSiItem) OVER(PARTITION BY Resultado.Produto_ContPl, Resultado.Contrato_ContPl, " &
                 "Resultado.Item_ContPl, Resultado.Serv_ContPl, Resultado.Ins_ContPl, Resultado.INSUMOPROC )), 0)) END AS NUMERIC(32, 18)) AS ValorCalc, " &
                 "Serv_contpl, DescCompPl_Des, " &
                 "        Item_contpl, Contrato_contpl, Produto_contpl, ISNULL(Item_ItSi, 0) Item_ItSi, Serv_itens, Descr_itens, Unid_itens,  " &
                 "        Mes, CAST(SaldoSiItem AS NUMERIC(18, 2)) AS SaldoSiItem, ValorVincSiItem, ValorAprovSiItem, " &
                 "        (SELECT Cod_ins + ' ' + Descr_Ins FROM InsumosGeral WHERE cod_ins = INSUMOPROC " &
                 "UNION " &
                 "SELECT Cod_comp  + ' ' + Descr_comp  FROM Composicoes WHERE Cod_comp = INSUMOPROC ) AS InsumoProc, " & cColunaNumAdSi & "   FROM   (  " &
                 "     SELECT Ins_contpl, DescInsPl_Des, Unid_itens, Serv_contpl, DescCompPl_Des, Item_contpl, Contrato_contpl,  " &
                 "             Produto_contpl, ItensContSi.Item_ItSi, Serv_itens, Descr_itens, Unid_ins, PLMes_des AS Mes, "

                ' For a new link, each row contributes the smaller of its net and gross totals.
                ' For example, net 950 and gross 1000 contributes 950. COALESCE turns a missing
                ' total into 0.
                If novoVinculo Then
                    sCampos = sCampos & " SUM(COALESCE(CASE WHEN TotalLiq_des <= TotalBruto_des THEN TotalLiq_des ELSE TotalBruto_des END, 0)) AS ValorProcesso, "
                Else
                    ' For an existing link, the advance in AdiantamentoContrato drives the value.
                    ' When the summed Total_AdCont is 0 (including when no advance row exists and
                    ' ISNULL makes it 0), the smaller-of-net-and-gross sum is used. Otherwise each
                    ' row contributes a share times Total_AdCont: Porc_Des when net does not
                    ' exceed gross, PercBruto otherwise. Example: Total_AdCont 5000 with PercBruto
                    ' 0.2 contributes 1000.
                    sCampos = sCampos & " CASE WHEN SUM(ISNULL(Total_AdCont,0)) = 0 THEN 
                                            SUM(COALESCE(CASE WHEN TotalLiq_des <= TotalBruto_des THEN TotalLiq_des
				                                          ELSE TotalBruto_des END, 0)) 
                                            ELSE SUM(ISNULL(CASE WHEN TotalLiq_des <= TotalBruto_des THEN vwDesembolso.Porc_Des ELSE PercBruto END * Total_AdCont,0)) END AS ValorProcesso, "
                End If
                ' COALESCE takes the contract-item figures when an ItensContSi row matched,
                ' because Total_itsi is then non-null. With no contract item the first expression
                ' is NULL and the ContratoPL planning-line values are used instead. Example:
                ' Total_itsi 1000, TotalAprovSiItem 200 and Valor_Aprov 300 give SaldoSiItem 500.
                ' With no contract item, ValorVinc_ContPL 800 and ValorAprov_ContPL 300 also give
                ' 500. ItemProc_Des is renamed INSUMOPROC, the name that the outer levels and the
                ' Num_AdSi lookup refer to.
                sCampos = sCampos & "        COALESCE( ItensContSi.Total_itsi - COALESCE(TotalAprovSiItem, 0) - COALESCE(Valor_Aprov,0), (ValorVinc_ContPL - ValorAprov_ContPL))  AS SaldoSiItem, " &
                           "     COALESCE(ItensContSi.Total_itsi - COALESCE(TotalAprovSiItem, 0), ValorVinc_ContPL)                         AS ValorVincSiItem,  " &
                           "     COALESCE(ItensContSi.Total_itsi - COALESCE(TotalAprovSiItem, 0), ValorAprov_ContPL)                        AS ValorAprovSiItem,  " &
                           "     ItemProc_Des AS INSUMOPROC"

                ' The derived table reads vwDesembolso for one empresa, obra and processo. Window
                ' sums total gross and net per planning key plus process item, and DISTINCT then
                ' collapses repeated rows of the same key and month. PercLiq and PercBruto divide
                ' those totals by the totals of the whole empresa and obra within the filtered
                ' rows, giving the key's share of the process. ContratoPL must match on the full
                ' planning key. Contract items, their ItensContrato details and the AdContSi sums
                ' already approved for this contract are optional left joins.
                sCampos = sCampos & "      FROM (SELECT DISTINCT NumProc_Des, " &
                                        "vwDesembolso.Empresa_Des, Obra_Des,  " &
                                        "ProdutoPl_Des, ContratoPl_Des, ItemPl_Des, " &
                                        "CompPl_Des, InsumoPl_Des, PlMes_Des, " &
                                        "DescInsPl_Des, DescCompPl_Des, DescItemProc_Des, ItemProc_Des, " &
                                        "SUM(TotalBruto_Des) OVER(PARTITION BY Empresa_Des, Obra_Des, ProdutoPl_Des, ContratoPl_Des, ItemPl_Des, CompPl_Des, InsumoPl_Des, ItemProc_Des) TotalBruto_Des,    " &
                                        "SUM(TotalLiq_Des) OVER(PARTITION BY Empresa_Des, Obra_Des, ProdutoPl_Des, ContratoPl_Des, ItemPl_Des, CompPl_Des, InsumoPl_Des, ItemProc_Des) TotalLiq_Des, " &
                                        "SUM(TotalLiq_Des) OVER (PARTITION BY Empresa_Des, Obra_Des, ProdutoPl_Des, ContratoPl_Des, ItemPl_Des, CompPl_Des, InsumoPl_Des, ItemProc_Des) / SUM(TotalLiq_Des) OVER (PARTITION BY Empresa_Des, Obra_Des) AS PercLiq, " &
                                        "SUM(TotalBruto_Des) OVER (PARTITION BY Empresa_Des, Obra_Des, ProdutoPl_Des, ContratoPl_Des, ItemPl_Des, CompPl_Des, InsumoPl_Des, ItemProc_Des) / SUM(TotalBruto_Des) OVER (PARTITION BY Empresa_Des, Obra_Des) AS PercBruto," &
                                        "vwDesembolso.Porc_Des " &
                               "FROM vwDesembolso " &
                                        "WHERE empresa_des = " & empresa & " AND obra_des = '" & Replace(obra, "'", "''") & "' AND numproc_des = " & processo & " " &
                               "/*GROUP BY NumProc_Des, " &
                                        "vwDesembolso.Empresa_Des, Obra_Des,  " &
                                        "ProdutoPl_Des, ContratoPl_Des, ItemPl_Des, " &
                                        "CompPl_Des, InsumoPl_Des, PlMes_Des, " &
                                        "DescInsPl_Des, DescCompPl_Des, DescItemProc_Des, ItemProc_Des*/) vwDesembolso " &
                                        " INNER JOIN ContratoPL  " &
                                        "         ON Empresa_des = Empresa_contpl " &
                                        "        AND Obra_des = Obra_contpl " &
                                        "        AND InsumoPl_des = Ins_contpl " &
                                        "        AND CompPL_des = Serv_contpl " &
                                        "        AND ItemPL_des = Item_contpl " &
                                        "        AND ProdutoPL_des = Produto_contpl " &
                                        "        AND ContratoPL_des = Contrato_contpl" &
                                        "  LEFT JOIN ItensContSi  " &
                                        "         ON ItensContSi.ContratoPl_ItSi = ContratoPl.Contrato_ContPl  " &
                                        "        AND ItensContSi.Empresa_ItSi = ContratoPl.Empresa_ContPl  " &
                                        "        AND ItensContSi.Obra_ItSi = ContratoPl.Obra_ContPl  " &
                                        "        AND ItensContSi.Ins_ItSi = ContratoPl.Ins_ContPl  " &
                                        "        AND ItensContSi.Serv_ItSi = ContratoPl.Serv_ContPl  " &
                                        "        AND ItensContSi.ItemPl_ItSi = ContratoPl.Item_ContPl  " &
                                        "        AND ItensContSi.Contrato_ItSi = ContratoPl.CodCont_ContPl  " &
                                        "        AND ItensContSi.Produto_ItSi = ContratoPl.Produto_ContPl  " &
                                        "  LEFT JOIN ItensContrato  " &
                                        "         ON ItensContrato.Contrato_itens = ItensContSi.Contrato_ItSi  " &
                                        "        AND ItensContrato.Item_Itens = ItensContSi.Item_ItSi  " &
                                        "        AND ItensContrato.Empresa_itens = ItensContSi.Empresa_ItSi  " &
                                    "  LEFT JOIN ( " &
                                               "SELECT Empresa_AdSi, Obra_AdSi, InsumoPL_AdSi, Comp_AdSi, Item_AdSi, Prod_AdSi, " &
                                               "Contrato_AdSi, NumContrato_AdSi, ItemCont_AdSi, " &
                                               "SUM(Preco_AdSi) AS TotalAprovSiItem  " &
                                              "FROM   AdContSi  " &
                                              "WHERE  Empresa_AdSi = " & empresa & "  " &
                                              "AND NumContrato_AdSi = " & contrato & "  " &
                                              "GROUP BY  " &
                                              "Empresa_AdSi, Obra_AdSi, InsumoPL_AdSi, Comp_AdSi, Item_AdSi, Prod_AdSi, Contrato_AdSi, NumContrato_AdSi, ItemCont_AdSi  " &
                                    ") AS TotalAprov  " &
                                    "        ON TotalAprov.Empresa_AdSi = ItensContSi.Empresa_ItSi  " &
                                    "        AND TotalAprov.Obra_AdSi = ItensContSi.Obra_ItSi  " &
                                    "        AND TotalAprov.NumContrato_AdSi = ItensContSi.Contrato_ItSi  " &
                                    "        AND TotalAprov.InsumoPL_AdSi = ItensContSi.Ins_ItSi  " &
                                    "        AND TotalAprov.Comp_AdSi = ItensContSi.Serv_ItSi  " &
                                    "        AND TotalAprov.Item_AdSi = ItensContSi.ItemPl_ItSi  " &
                                    "        AND TotalAprov.Prod_AdSi = ItensContSi.Produto_ItSi  " &
                                    "        AND TotalAprov.Contrato_AdSi = ItensContSi.ContratoPl_ItSi  " &
                                    "        AND TotalAprov.ItemCont_AdSi = ItensContSi.Item_ItSi "

                ' The approved-items fragment is appended right after the TotalAprov join and
                ' before the OUTER APPLY, so its text must be valid at this point of the FROM
                ' clause.
                cSqlAprovItensNovoModelo = gerContratosCOM.RetornaSqlAprovadoItensContSi()
                sCampos = sCampos & cSqlAprovItensNovoModelo

                ' OUTER APPLY keeps vwDesembolso rows that have no advance for this contract and
                ' process, leaving Total_AdCont NULL, which ISNULL in ValorProcesso treats as 0.
                ' Only the expression used when novoVinculo is False reads it.
                sCampos = sCampos & String.Format(" OUTER APPLY(SELECT Total_AdCont FROM AdiantamentoContrato 
			                                  WHERE vwDesembolso.Empresa_Des = Empresa_AdCont
			                                    AND vwDesembolso.Obra_Des = Obra_AdCont
			                                    AND vwDesembolso.NumProc_Des = NumProc_AdCont
			                                    AND Contrato_AdCont = {0} ) AS AdiantamentoContrato ", contrato)


                ' Insumos supplies Unid_ins. The filters repeat empresa, obra and processo and
                ' restrict to the contract through CodCont_ContPL. The GROUP BY sums each planning
                ' key, month, contract item and process insumo into one Resultado row. Only rows
                ' with SaldoSiItem >= 0 reach the allocation, or > 0 when considerarSaldoZerado is
                ' False, so negative balances are always excluded. The outer GROUP BY collapses
                ' identical Tabela rows, and ORDER BY sorts by insumo, service, item, contract,
                ' product and contract item.
                sCampos = sCampos & "  LEFT JOIN Insumos  " &
                               "         ON Insumos.Empresa_ins = Empresa_des  " &
                               "        AND Insumos.Obra_ins = Obra_des  " &
                               "        AND Insumos.Cod_ins = InsumoPl_des " &
                                     "  WHERE  Empresa_ContPL = " & empresa & "  " &
                                         "    AND CodCont_ContPL = " & contrato & "  " &
                                         "    AND NumProc_des = " & processo & " " &
                                    "   AND Obra_des = '" & Replace(obra, "'", "''") & "' " &
                                     " GROUP BY Ins_contpl,DescInsPl_Des,Unid_itens,Serv_contpl,DescCompPl_Des,Item_contpl,Contrato_contpl,Produto_contpl,ItensContSi.Item_ItSi,Serv_itens,Descr_itens,Unid_ins,PLMes_des, ItemProc_Des, Total_itsi, ValorVinc_ContPL, ValorAprov_ContPL, TotalAprovSiItem, Valor_aprov " &
                                 "   ) AS Resultado " &
                                 String.Format("   WHERE SaldoSiItem {0} 0 ", If(considerarSaldoZerado, ">=", ">")) & vbCrLf &
                                " GROUP BY  Ins_contpl, DescInsPl_Des, Unid_itens, Serv_contpl, DescCompPl_Des, Item_contpl, " &
                                "Contrato_contpl, Produto_contpl, Item_ItSi, Serv_itens, Descr_itens,  Unid_ins, Mes," &
                                " SaldoSiItem, ValorVincSiItem, ValorAprovSiItem, INSUMOPROC, ValorProcesso) AS Tabela " &
                                " ORDER BY  Ins_ContPl, Serv_ContPl, Item_ContPl, Contrato_ContPl, Produto_ContPl, Item_Itsi "

            ElseIf tipoSqlRetorno = 3 Then
                ' Sql para retornar o saldo aprovado de contratos por insumo de processos, para alimentar o desconto do contrato

                sCampos = " " &
              "  SELECT Tabela.*, CASE WHEN ValorCalc > SaldoSiItem THEN SaldoSiItem ELSE ValorCalc END AS Valor, SUM(CASE WHEN ValorCalc > SaldoSiItem THEN SaldoSiItem ELSE ValorCalc END) OVER () AS ValorTotal " &
                    "FROM( SELECT Ins_contpl, DescInsPl_Des, Unid_ins, CAST( ValorProcesso * (ISNULL((SaldoSiItem) / NULLIF(SUM(SaldoSiItem) OVER(), 0), 0)) AS NUMERIC(18, 6)) AS ValorCalc, Serv_contpl, DescCompPl_Des, " & vbCrLf &
            "        Item_contpl, Contrato_contpl, Produto_contpl, ISNULL(Item_ItSi, 0) Item_ItSi, Serv_itens, Descr_itens, Unid_itens,  " & vbCrLf &
            "        Mes, CAST(SaldoSiItem AS NUMERIC(18, 2)) AS SaldoSiItem, ValorVincSiItem, ValorAprovSiItem, " &
            "        (SELECT Cod_ins + ' ' + Descr_Ins FROM InsumosGeral WHERE cod_ins = INSUMOPROC " &
        "UNION " &
        "SELECT Cod_comp  + ' ' + Descr_comp  FROM Composicoes WHERE Cod_comp = INSUMOPROC) AS InsumoProc, 0 AS Num_AdSi" & vbCrLf &
" FROM   (  " & vbCrLf &
"    SELECT Ins_contpl, Descr_ins AS DescInsPl_Des, Unid_itens, Serv_contpl, Descr_plt AS DescCompPl_Des, Item_contpl, Contrato_contpl,  " & vbCrLf &
"       Produto_contpl, ItensContSi.Item_ItSi, Serv_itens, Descr_itens, Unid_ins, PLMes_des AS Mes,  " & vbCrLf &
"       SUM(COALESCE(TotalLiq_des, 0)) AS ValorProcesso, " & vbCrLf &
"       COALESCE( ItensContSi.Total_itsi - COALESCE(TotalAprovSiItem, 0) - COALESCE(Valor_Aprov,0), (ValorVinc_ContPL - ValorAprov_ContPL))  AS SaldoSiItem,  " & vbCrLf &
"       COALESCE(ItensContSi.Total_itsi - COALESCE(TotalAprovSiItem, 0), ValorVinc_ContPL)                         AS ValorVincSiItem,  " & vbCrLf &
"       COALESCE(ItensContSi.Total_itsi - COALESCE(TotalAprovSiItem, 0), ValorAprov_ContPL)                        AS ValorAprovSiItem,  " & vbCrLf &
"       ItemProc_Des AS INSUMOPROC " & vbCrLf &
"    FROM ( " & vbCrLf &
"  SELECT ItemProcSI.Empresa_itsi AS Empresa_des, ItemProcSI.Obra_itsi AS Obra_des, NumProcVinc_PrVinc AS NumProc_des, " & vbCrLf &
"         Total * SUM(ItemProcSI.Porc_itsi) AS TotalLiq_des, ItemProcSI.Contrato_itsi AS ContratoPL_des, ItemProcSI.Prod_itsi AS ProdutoPL_des,  " & vbCrLf &
"         ItemProcSI.Item_itsi AS ItemPL_des, ItemProcSI.Comp_itsi AS CompPL_des, ItemProcSI.PLMes_itsi AS PLMes_des,  " & vbCrLf &
"         ItemProcSI.InsumoPL_itsi AS InsumoPL_des, DadosProc.TipoDoc_proc AS TipoProc_des, " & vbCrLf &
"         ItemProcSI.InsumoProc_itsi AS ItemProc_des " & vbCrLf &
"      FROM ProcVinc     " & vbCrLf &
"       INNER JOIN ItemProcSI     " & vbCrLf &
"       ON ProcVinc.Empresa_PrVinc = ItemProcSI.Empresa_itsi     " & vbCrLf &
"       AND ProcVinc.Obra_PrVinc = ItemProcSI.Obra_itsi     " & vbCrLf &
"       AND ProcVinc.InsumoProc_PrVinc = ItemProcSI.InsumoProc_itsi     " & vbCrLf &
"       AND ProcVinc.Item_PrVinc = ItemProcSI.Item_itsi     " & vbCrLf &
"       AND ProcVinc.Prod_PrVinc = ItemProcSI.Prod_itsi      " & vbCrLf &
"       AND ProcVinc.Contrato_PrVinc = ItemProcSI.Contrato_itsi     " & vbCrLf &
"       AND ProcVinc.Comp_PrVinc = ItemProcSI.Comp_itsi     " & vbCrLf &
"       AND ProcVinc.InsumoPL_PrVinc = ItemProcSI.InsumoPL_itsi     " & vbCrLf &
"       AND ProcVinc.PLMes_PrVinc = ItemProcSI.PLMes_itsi     " & vbCrLf &
"       AND ProcVinc.NumProc_PrVinc = ItemProcSI.NumProc_itsi " & vbCrLf &
"       INNER JOIN (  " & vbCrLf &
"           SELECT Parc_proc.Empresa_proc, Parc_proc.Obra_proc, Parc_proc.Num_proc, Dados_proc.TipoDoc_proc,        " & vbCrLf &
"            COALESCE(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.DescParc_Proc),0) As Total  " & vbCrLf &
"           FROM Parc_Proc WITH(NOLOCK)  " & vbCrLf &
"            INNER JOIN Dados_proc WITH(NOLOCK)     " & vbCrLf &
"            ON Parc_proc.Empresa_proc = Dados_proc.Empresa_proc     " & vbCrLf &
"            AND Parc_proc.Obra_proc = Dados_proc.Obra_proc     " & vbCrLf &
"            AND Parc_proc.Num_proc = Dados_proc.Num_proc  " & vbCrLf &
"           WHERE Parc_proc.StatusParc_proc <> 2     " & vbCrLf &
"            AND Dados_proc.TipoDoc_proc IN(3,4,16)  " & vbCrLf &
"           GROUP BY Parc_proc.Empresa_proc, Parc_proc.Obra_proc, Parc_proc.Num_proc, Dados_proc.TipoDoc_proc  " & vbCrLf &
"           UNION  " & vbCrLf &
"           SELECT ContasPagas.Empresa_pag, ContasPagas.ObraProc_pag, ContasPagas.NumProc_pag, ContasPagas.TipoProc_pag,     " & vbCrLf &
"            COALESCE(SUM(ContasPagas.ValorProc_Pag),0) AS Total  " & vbCrLf &
"           FROM ContasPagas WITH(NOLOCK)  " & vbCrLf &
"           WHERE ContasPagas.TipoProc_pag IN(3,4,16)  " & vbCrLf &
"           GROUP BY ContasPagas.Empresa_pag, ContasPagas.ObraProc_pag, ContasPagas.NumProc_pag, ContasPagas.TipoProc_pag  " & vbCrLf &
"       ) AS DadosProc     " & vbCrLf &
"       ON DadosProc.Empresa_proc = ProcVinc.Empresa_prvinc     " & vbCrLf &
"       AND DadosProc.Obra_proc = ProcVinc.Obra_prvinc     " & vbCrLf &
"       AND DadosProc.Num_proc = ProcVinc.NumProcVinc_prvinc  " & vbCrLf &
"      GROUP BY ItemProcSI.Empresa_itsi, ItemProcSI.Obra_itsi, NumProcVinc_PrVinc, ItemProcSI.Contrato_itsi,     " & vbCrLf &
"       ItemProcSI.Item_itsi, ItemProcSI.Comp_itsi, ItemProcSI.PLMes_itsi, ItemProcSI.InsumoPL_itsi,     " & vbCrLf &
"       ItemProcSI.Prod_itsi, Total, DadosProc.TipoDoc_proc, ItemProcSI.InsumoProc_itsi " & vbCrLf &
"     ) AS Processos  " & vbCrLf &
"    INNER JOIN ContratoPL  " & vbCrLf &
"    ON Empresa_des = Empresa_contpl  " & vbCrLf &
"    AND Obra_des = Obra_contpl  " & vbCrLf &
"    AND InsumoPl_des = Ins_contpl  " & vbCrLf &
"    AND CompPL_des = Serv_contpl  " & vbCrLf &
"    AND ItemPL_des = Item_contpl  " & vbCrLf &
"    AND ProdutoPL_des = Produto_contpl  " & vbCrLf &
"    AND ContratoPL_des = Contrato_contpl  " & vbCrLf &
"    LEFT JOIN ItensContSi  " & vbCrLf &
"    ON ItensContSi.ContratoPl_ItSi = ContratoPl.Contrato_ContPl  " & vbCrLf &
"    AND ItensContSi.Empresa_ItSi = ContratoPl.Empresa_ContPl  " & vbCrLf &
"    AND ItensContSi.Obra_ItSi = ContratoPl.Obra_ContPl  " & vbCrLf &
"    AND ItensContSi.Ins_ItSi = ContratoPl.Ins_ContPl  " & vbCrLf &
"    AND ItensContSi.Serv_ItSi = ContratoPl.Serv_ContPl  " & vbCrLf &
"    AND ItensContSi.ItemPl_ItSi = ContratoPl.Item_ContPl  " & vbCrLf &
"    AND ItensContSi.Contrato_ItSi = ContratoPl.CodCont_ContPl  " & vbCrLf &
"    AND ItensContSi.Produto_ItSi = ContratoPl.Produto_ContPl  " & vbCrLf &
"    LEFT JOIN ItensContrato  " & vbCrLf &
"    ON ItensContrato.Contrato_itens = ItensContSi.Contrato_ItSi  " & vbCrLf &
"    AND ItensContrato.Item_Itens = ItensContSi.Item_ItSi  " & vbCrLf &
"    AND ItensContrato.Empresa_itens = ItensContSi.Empresa_ItSi  " & vbCrLf &
"    LEFT JOIN ( SELECT Empresa_AdSi, Obra_AdSi, InsumoPL_AdSi, Comp_AdSi, Item_AdSi, Prod_AdSi,  " & vbCrLf &
"                       Contrato_AdSi, NumContrato_AdSi, ItemCont_AdSi, SUM(Preco_AdSi) AS TotalAprovSiItem " & vbCrLf &
"                FROM   AdContSi " & vbCrLf &
"                WHERE  Empresa_AdSi = " & empresa & vbCrLf &
"                AND NumContrato_AdSi = " & contrato & vbCrLf &
"                GROUP BY  " & vbCrLf &
"                Empresa_AdSi, Obra_AdSi, InsumoPL_AdSi, Comp_AdSi, Item_AdSi, Prod_AdSi, Contrato_AdSi, NumContrato_AdSi, ItemCont_AdSi  " & vbCrLf &
"    ) AS TotalAprov " & vbCrLf &
"    ON TotalAprov.Empresa_AdSi = ItensContSi.Empresa_ItSi  " & vbCrLf &
"    AND TotalAprov.Obra_AdSi = ItensContSi.Obra_ItSi  " & vbCrLf &
"    AND TotalAprov.NumContrato_AdSi = ItensContSi.Contrato_ItSi  " & vbCrLf &
"    AND TotalAprov.InsumoPL_AdSi = ItensContSi.Ins_ItSi  " & vbCrLf &
"    AND TotalAprov.Comp_AdSi = ItensContSi.Serv_ItSi  " & vbCrLf &
"    AND TotalAprov.Item_AdSi = ItensContSi.ItemPl_ItSi  " & vbCrLf &
"    AND TotalAprov.Prod_AdSi = ItensContSi.Produto_ItSi  " & vbCrLf &
"    AND TotalAprov.Contrato_AdSi = ItensContSi.ContratoPl_ItSi  " & vbCrLf &
"    AND TotalAprov.ItemCont_AdSi = ItensContSi.Item_ItSi  " & vbCrLf

                ' In the branch-3 text above, process values come from ProcVinc and ItemProcSI
                ' instead of vwDesembolso. Each linked process's total is multiplied by the summed
                ' ItemProcSI percentages. That total covers document types 3, 4 and 16 and comes
                ' from installments with StatusParc_proc other than 2 (value plus additions minus
                ' discounts) or from ContasPagas. Descriptions come from Insumos and PlanTotal,
                ' Num_AdSi is a constant 0, and the same approved-items fragment is appended here.
                cSqlAprovItensNovoModelo = gerContratosCOM.RetornaSqlAprovadoItensContSi()
                sCampos = sCampos & cSqlAprovItensNovoModelo

                ' Here ValorCalc divides by SUM(SaldoSiItem) OVER () across all result rows, not
                ' per planning line. NULLIF turns a zero total into NULL so that ISNULL yields 0
                ' instead of a division error. Valor then caps ValorCalc at the row's balance.
                ' Example: two rows with ValorProcesso 1000 and balances 300 and 100 give
                ' ValorCalc 750 and 250, Valor 300 and 250, and ValorTotal 550. The joins, filters
                ' and zero-balance rule otherwise match the vwDesembolso branch.
                sCampos = sCampos & "    LEFT JOIN Insumos  " & vbCrLf &
"    ON Insumos.Empresa_ins = Empresa_des  " & vbCrLf &
"    AND Insumos.Obra_ins = Obra_des  " & vbCrLf &
"    AND Insumos.Cod_ins = InsumoPl_des  " & vbCrLf &
"    LEFT OUTER JOIN PlanTotal  " & vbCrLf &
"    ON Empresa_des = PlanTotal.Empresa_plt " & vbCrLf &
"    AND Obra_des = PlanTotal.Obra_plt  " & vbCrLf &
"    AND ContratoPL_des = PlanTotal.Contrato_plt  " & vbCrLf &
"    AND ProdutoPL_des = PlanTotal.Prod_plt  " & vbCrLf &
"    AND CompPL_des = PlanTotal.Serv_plt  " & vbCrLf &
"    AND ItemPL_des = PlanTotal.Item_plt  " & vbCrLf &
"            WHERE  Empresa_ContPL = " & empresa & vbCrLf &
"    AND CodCont_ContPL = " & contrato & vbCrLf &
"    AND NumProc_des = " & processo & vbCrLf &
"    AND Obra_des = '" & Replace(obra, "'", "''") & "' " & vbCrLf &
"    GROUP BY Ins_contpl,Descr_ins,Unid_itens,Serv_contpl,Descr_plt,Item_contpl,Contrato_contpl,Produto_contpl,ItensContSi.Item_ItSi,Serv_itens,Descr_itens,Unid_ins,PLMes_des, ItemProc_Des, Total_itsi, ValorVinc_ContPL, ValorAprov_ContPL, TotalAprovSiItem, Valor_aprov " & vbCrLf &
"      ) AS Resultado " & vbCrLf &
String.Format("   WHERE SaldoSiItem {0} 0 ", If(considerarSaldoZerado, ">=", ">")) & vbCrLf & "GROUP BY Ins_contpl, DescInsPl_Des, Unid_itens, Serv_contpl, DescCompPl_Des, Item_contpl,  " & vbCrLf &
" Contrato_contpl, Produto_contpl, Item_ItSi, Serv_itens, Descr_itens, Unid_ins, Mes, SaldoSiItem, " &
"ValorVincSiItem, ValorAprovSiItem, INSUMOPROC, ValorProcesso) As Tabela  " & vbCrLf &
"ORDER BY Ins_ContPl, Serv_ContPl, Item_ContPl, Contrato_ContPl, Produto_ContPl, Item_Itsi  "

            End If

            ' The text is returned unexecuted. The Catch below only rethrows, so any exception
            ' reaches the caller with its original stack.
            Return sCampos
        Catch ex As Exception
            Throw

        End Try
    End Function

#End Region
End Class
