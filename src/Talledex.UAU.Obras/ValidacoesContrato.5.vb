' Builds and runs SQL for contract-planning checks. RetSQLAdContSiDIFFAdiantamentos only returns
' query text: it compares each contract advance's expected amount with the amounts already
' distributed to planning items. RetornarMensagemPlanejamento builds a multi-line label describing
' an Empresa/Obra/Produto/Contrato/Item/Serviço/Insumo position, and gets most descriptions from
' RetornaDescricaoDadosPlanejamento. CorrigirContratosInconsistentes runs two UPDATE statements on
' ContratoPL, both joined to the query text that RetornaSQLContratosInconsistentes returns.
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class ValidacoesContrato

    ''' <summary>
    ''' Returns only SQL text and does not execute it. Optional arguments of zero, a negative number
    ''' or blank text add no filter. The result has every AdiantamentoContrato column plus
    ''' TotalAdiant, TotalAdSis, ValorProc and DiffTotal.
    ''' </summary>
    Public Function RetSQLAdContSiDIFFAdiantamentos(Optional ByVal lngEmpresa As Integer = 0,
                                               Optional ByVal strObraCon As String = "",
                                               Optional ByVal lngContrato As Integer = 0,
                                               Optional ByVal lngNumProc As Integer = 0,
                                               Optional blnBuscarTodos As Boolean = False) As String

        ' There are three nested levels. The innermost computes the per-advance totals, Tabela can
        ' drop rows within tolerance, and TabelaGeral exists so that ORDER BY can be applied to
        ' the wrapped result.
        Dim strSql As String = " SELECT *  " & vbNewLine
        strSql &= "   FROM (  " & vbNewLine
        strSql &= "    SELECT *, TotalAdiant - (TotalAdSis) AS DiffTotal  " & vbNewLine
        strSql &= "      FROM (  " & vbNewLine
        ' The advance's own share is its percentage divided by 100, times its process value,
        ' rounded to two decimals. For example, a percentage of 10 on a process worth 1500 gives
        ' 150.00.
        strSql &= "         SELECT AdiantamentoContrato.*, CAST((ISNULL(Valor_adcont,0) / 100) * ISNULL(ValorProc,0) AS NUMERIC(18,2)) +  " & vbNewLine
        ' A correlated scalar subquery adds the shares of advances on processes linked under this
        ' advance's process. ISNULL turns "no linked advances" into 0, so the own share alone
        ' remains.
        strSql &= "               CAST(ISNULL((SELECT SUM((ISNULL(Valor_adcont,0) / 100) * ISNULL(ValorProc,0)) AS TotalAdiant  " & vbNewLine
        strSql &= "                    FROM AdiantamentoContrato AdInt  " & vbNewLine
        strSql &= "                      INNER JOIN (  " & vbNewLine
        ' TabProcs gives one value per process: installment value plus additions minus discounts,
        ' added to the paid amounts in ContasPagas. It is grouped by Empresa, Obra, Processo, Data
        ' and Contrato.
        strSql &= "                        SELECT Empresa, Obra, Processo, Data, Contrato, SUM(ISNULL(ValorProc,0)) AS ValorProc   " & vbNewLine
        strSql &= "                          FROM (  " & vbNewLine
        strSql &= "                           SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Num_proc AS Processo, Dados_proc.Data_proc AS Data, ISNULL(Dados_proc.Contrato_Proc,0) AS Contrato, SUM(ISNULL(Parc_proc.ValorParc_Proc,0) + ISNULL(Parc_proc.AcrescParc_Proc,0) - ISNULL((Parc_proc.descParc_Proc),0)) AS ValorProc  " & vbNewLine
        strSql &= "                             FROM Dados_proc  " & vbNewLine
        strSql &= "                               INNER JOIN Parc_proc  " & vbNewLine
        strSql &= "                                 ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc  " & vbNewLine
        strSql &= "                                 AND Dados_proc.Obra_proc = Parc_proc.Obra_proc  " & vbNewLine
        strSql &= "                                 AND Dados_proc.Num_proc = Parc_proc.Num_proc  " & vbNewLine
        ' Only installments whose status is one of these three codes count toward the process
        ' value. Paid amounts from ContasPagas are not filtered by status.
        strSql &= "                             WHERE parc_proc.Statusparc_proc IN (0,1,3)  " & vbNewLine
        strSql &= "                             GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Num_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc  " & vbNewLine
        strSql &= "                           UNION ALL  " & vbNewLine
        ' UNION ALL keeps duplicate rows, so an open installment total and a paid total for the
        ' same process are both added by the outer SUM.
        strSql &= "                           SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, ISNULL(Contrato_Pag,0) AS Contrato, SUM(ISNULL(ValorProc_Pag,0)) AS ValorProc  " & vbNewLine
        strSql &= "                             FROM ContasPagas  " & vbNewLine
        strSql &= "                             GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag  " & vbNewLine
        strSql &= "                           )TabIntProc  " & vbNewLine
        strSql &= "                           GROUP BY Empresa, Obra, Processo, Data, Contrato  " & vbNewLine
        strSql &= "                        ) TabProcs  " & vbNewLine
        strSql &= "                      ON TabProcs.Empresa = AdInt.Empresa_adcont  " & vbNewLine
        strSql &= "                      AND TabProcs.Obra = AdInt.Obra_adcont  " & vbNewLine
        strSql &= "                      AND TabProcs.Processo = AdInt.NumProc_adcont  " & vbNewLine
        ' Grouping ProcVinc on all four columns removes repeated link rows, so each linked
        ' advance's share is counted once per link.
        strSql &= "                     INNER JOIN (SELECT Empresa_PrVinc, Obra_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc   " & vbNewLine
        strSql &= "                                    FROM ProcVinc   " & vbNewLine
        strSql &= "                                    GROUP BY Empresa_PrVinc, Obra_PrVinc, NumProcVinc_PrVinc, NumProc_PrVinc) TabProcVinc  " & vbNewLine
        strSql &= "                        ON TabProcVinc.Empresa_PrVinc = TabProcs.Empresa  " & vbNewLine
        strSql &= "                        AND TabProcVinc.Obra_PrVinc = TabProcs.Obra  " & vbNewLine
        strSql &= "                        AND TabProcVinc.NumProcVinc_PrVinc = TabProcs.Processo  " & vbNewLine
        ' These conditions tie the subquery to the outer row. Company, obra and contract must
        ' match, and the link's parent process must equal the outer advance's process.
        strSql &= "                  WHERE AdInt.Empresa_Adcont = AdiantamentoContrato.Empresa_Adcont  " & vbNewLine
        strSql &= "                     AND AdInt.Obra_Adcont = AdiantamentoContrato.Obra_AdCont  " & vbNewLine
        strSql &= "                     AND TabProcVinc.NumProc_PrVinc = AdiantamentoContrato.NumProc_AdCont  " & vbNewLine
        strSql &= "                     AND AdInt.Contrato_AdCont = AdiantamentoContrato.Contrato_AdCont  " & vbNewLine
        ' Every grouping column is fixed by the correlation, so the subquery yields at most one
        ' row. That keeps it usable as a scalar value.
        strSql &= "                  GROUP BY Empresa_AdCont, Obra_AdCont, Contrato_AdCont, TabProcVinc.NumProc_PrVinc),0) AS NUMERIC(18,2)) AS TotalAdiant,  " & vbNewLine
        ' TotalAdSis is the distributed amount from TabAdSis. ISNULL makes it 0 when an advance
        ' has no AdContSI rows, so the whole TotalAdiant then appears as the difference.
        strSql &= "               ISNULL(Preco_AdSI,0) As TotalAdSis, ISNULL(ValorProc, 0) ValorProc " & vbNewLine
        strSql &= "              FROM AdiantamentoContrato  " & vbNewLine
        strSql &= "                INNER JOIN (  " & vbNewLine
        strSql &= "                  SELECT Empresa, Obra, Processo, Data, Contrato, SUM(ISNULL(ValorProc,0)) AS ValorProc   " & vbNewLine
        strSql &= "                    FROM (  " & vbNewLine
        strSql &= "                     SELECT Dados_proc.Empresa_proc AS Empresa, Dados_proc.Obra_proc AS Obra, Dados_proc.Num_proc AS Processo, Dados_proc.Data_proc AS Data, ISNULL(Dados_proc.Contrato_Proc,0) AS Contrato, SUM(ISNULL(Parc_proc.ValorParc_Proc,0) + ISNULL(Parc_proc.AcrescParc_Proc,0) - ISNULL((Parc_proc.descParc_Proc),0)) AS ValorProc  " & vbNewLine
        strSql &= "                       FROM Dados_proc  " & vbNewLine
        strSql &= "                         INNER JOIN Parc_proc  " & vbNewLine
        strSql &= "                           ON Dados_proc.Empresa_Proc = Parc_proc.Empresa_proc  " & vbNewLine
        strSql &= "                           AND Dados_proc.Obra_proc = Parc_proc.Obra_proc  " & vbNewLine
        strSql &= "                           AND Dados_proc.Num_proc = Parc_proc.Num_proc  " & vbNewLine
        strSql &= "                       WHERE parc_proc.Statusparc_proc IN (0,1,3)  " & vbNewLine
        strSql &= "                       GROUP BY Dados_proc.Empresa_proc, Dados_proc.Obra_proc, Dados_proc.Num_proc, Dados_proc.Contrato_proc, Dados_proc.Data_proc  " & vbNewLine
        strSql &= "                     UNION ALL  " & vbNewLine
        strSql &= "                     SELECT Empresa_pag AS Empresa, ObraProc_pag AS Obra, NumProc_pag AS Processo, DataProc_pag AS Data, ISNULL(Contrato_Pag,0) AS Contrato, SUM(ISNULL(ValorProc_Pag,0)) AS ValorProc  " & vbNewLine
        strSql &= "                       FROM ContasPagas  " & vbNewLine
        strSql &= "                       GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, Contrato_pag, DataProc_pag  " & vbNewLine
        strSql &= "                     )TabIntProc  " & vbNewLine
        strSql &= "                     GROUP BY Empresa, Obra, Processo, Data, Contrato  " & vbNewLine
        strSql &= "                    ) TabProcs  " & vbNewLine
        strSql &= "                ON TabProcs.Empresa = Empresa_adcont  " & vbNewLine
        strSql &= "                AND TabProcs.Obra = Obra_adcont  " & vbNewLine
        strSql &= "                AND TabProcs.Processo = NumProc_adcont  " & vbNewLine
        ' Advances whose process is itself a linked child in ProcVinc are left out here. Their
        ' shares are already counted in their parent advance's total through the subquery above.
        strSql &= "                AND NOT EXISTS (SELECT *  " & vbNewLine
        strSql &= "                              FROM ProcVinc  " & vbNewLine
        strSql &= "                              WHERE Empresa_PrVinc = TabProcs.Empresa  " & vbNewLine
        strSql &= "                                 AND Obra_PrVinc = TabProcs.Obra  " & vbNewLine
        strSql &= "                                 AND NumProcVinc_PrVinc = TabProcs.Processo)  " & vbNewLine
        ' AdContSI rows count only when they match a ContratoPL row on all eight key columns.
        ' Their prices are summed per company, obra, process and contract number.
        strSql &= "              LEFT JOIN (  " & vbNewLine
        strSql &= "                     SELECT Empresa_adsi, Obra_adsi, NumProc_adsi, NumContrato_adsi, CAST(SUM(ISNULL(Preco_AdSi,0))  AS NUMERIC(18,2)) AS Preco_AdSI  " & vbNewLine
        strSql &= "                         FROM AdContSI  " & vbNewLine
        strSql &= "                           INNER JOIN ContratoPL  " & vbNewLine
        strSql &= "                              ON Empresa_AdSi = Empresa_ContPl  " & vbNewLine
        strSql &= "                              AND Obra_AdSi = Obra_ContPl  " & vbNewLine
        strSql &= "                              AND Item_AdSi = Item_ContPl  " & vbNewLine
        strSql &= "                              AND Prod_AdSi = Produto_ContPl  " & vbNewLine
        strSql &= "                              AND Contrato_AdSi = Contrato_ContPl  " & vbNewLine
        strSql &= "                              AND Comp_AdSi = Serv_ContPl  " & vbNewLine
        strSql &= "                              AND InsumoPL_AdSi = Ins_ContPl  " & vbNewLine
        strSql &= "                              AND NumContrato_AdSi = CodCont_ContPl  " & vbNewLine
        strSql &= "                     GROUP BY Empresa_adsi, Obra_adsi, NumProc_adsi, NumContrato_adsi  " & vbNewLine
        strSql &= "                     ) TabAdSis  " & vbNewLine
        strSql &= "                ON TabAdSis.Empresa_adsi = Empresa_adcont  " & vbNewLine
        strSql &= "                AND TabAdSis.NumContrato_adsi = Contrato_adcont  " & vbNewLine
        strSql &= "                AND TabAdSis.Obra_adsi = Obra_adcont  " & vbNewLine
        strSql &= "                AND TabAdSis.NumProc_adsi = NumProc_adcont  " & vbNewLine
        ' The inner join with Contratos limits the rows to contracts that pass the fixed
        ' start-date cutoff. It also drops contracts that ended before the end-date cutoff while
        ' their situation is not 0.
        strSql &= "              INNER JOIN Contratos           " & vbNewLine
        strSql &= "                 ON AdiantamentoContrato.Empresa_AdCont = Contratos.Empresa_cont " & vbNewLine
        strSql &= "                 AND AdiantamentoContrato.Contrato_AdCont = Contratos.Cod_cont " & vbNewLine
        strSql &= "         WHERE Contratos.DtInicio_cont >= '08/28/2006' AND (NOT (Contratos.DtFim_cont < '01/01/2008' AND Contratos.Situacao_cont <> " & 0 & "))" & vbNewLine
        ' The optional filters are appended to the innermost WHERE, after the contract condition,
        ' so they narrow the rows before any totals are compared.
        If lngEmpresa > 0 Then
            strSql &= "            AND Empresa_Adcont = " & lngEmpresa & vbNewLine
        End If

        If Trim(strObraCon) <> "" Then
            ' Doubling apostrophes keeps the obra code inside its SQL string literal.
            strSql &= "            AND Obra_Adcont = '" & Replace(strObraCon, "'", "''") & "'" & vbNewLine
        End If

        If lngContrato > 0 Then
            strSql &= "            AND Contrato_Adcont = " & lngContrato & vbNewLine
        End If

        If lngNumProc > 0 Then
            strSql &= "            AND NumProc_Adcont = " & lngNumProc & vbNewLine
        End If

        strSql &= "    ) Tabela " & vbNewLine
        ' Unless every row is requested, rows whose two totals differ by 0.01 or less are dropped.
        ' For example, 200.00 against 199.99 differs by exactly 0.01 and is not returned, while
        ' 200.00 against 199.98 is.
        If blnBuscarTodos = False Then
            strSql &= "    WHERE ABS(CAST(ISNULL(TotalAdiant, 0) AS NUMERIC(18, 2)) - CAST(ISNULL(TotalAdSIs, 0) AS NUMERIC(18, 2))) > 0.01 " & vbNewLine
        End If
        strSql &= "   ) TabelaGeral" & vbNewLine
        ' The ORDER BY names AdiantamentoContrato columns, which pass unchanged through both
        ' wrapping levels.
        strSql &= "   ORDER BY Empresa_Adcont, Contrato_Adcont, Obra_Adcont,Num_AdCont"

        Return strSql
    End Function


    ''' <summary>
    ''' Builds the label top-down. Each level is added only when its own key and every key above it
    ''' are set, and its blnRetorna flag is True. For example, with Empresa 1, Obra "OB1", Produto 2
    ''' and Contrato 0, only the Empresa, Obra and Produto lines appear, even if an item is given.
    ''' </summary>
    Public Function RetornarMensagemPlanejamento(Optional ByVal lngEmpresa As Integer = 0, Optional ByVal blnRetornaEmp As Boolean = True, Optional ByVal strObra As String = "", Optional ByVal blnRetornaObra As Boolean = True, Optional ByVal intProduto As Integer = 0, Optional ByVal blnRetornaProduto As Boolean = True, Optional ByVal intContrato As Integer = 0, Optional ByVal blnRetornaContrato As Boolean = True, Optional ByVal strItem As String = "", Optional ByVal blnRetornaItem As Boolean = True, Optional ByVal strServico As String = "", Optional ByVal blnRetornaServico As Boolean = True, Optional ByVal strInsumo As String = "", Optional ByVal blnRetornaInsumo As Boolean = True, Optional ByVal strMesPL As String = "", Optional ByVal blnRetornaMesPl As Boolean = False, Optional ByVal strMensagemAux As String = "", Optional ByVal bytConfigMensAux As Byte = 0) As String

        Dim strMensagemRet As String = ""
        Dim strDescrItemPlanej As String
        Dim objComp As New Comp.GerPlanejamento
        Dim objEmpresa As Repositorio.Empresas
        Dim objObrar As Repositorio.Obras

        Try

            ' *******************************************************************************
            '   Tratamento especial: Caso a obra possua apóstrofe ou outros caracteres
            '   especiais encapsulados no SQL, deverá ser tratado para que o select
            '   execute normalmente
            ' *******************************************************************************
            If InStr(strObra, " '") Then
                ' InStr returns a position, and any nonzero position converts to True. When the
                ' obra holds a space followed by an apostrophe, every apostrophe is removed before
                ' the lookups below use the value.
                strObra = Replace(strObra, "'", "")
            End If

            ' ******************************************************************************
            '   Descrição Mensagem Auxiliar
            ' ******************************************************************************
            If bytConfigMensAux = 1 Then
                ' bytConfigMensAux = 1 puts the auxiliary text first, followed by a blank line.
                ' The value 2 appends it at the end. Any other value leaves it out.
                strMensagemRet = strMensagemAux & vbNewLine & vbNewLine
            End If

            ' ******************************************************************************
            '   Buscando descrição da Empresa
            ' ******************************************************************************
            If lngEmpresa <> 0 And blnRetornaEmp Then

                ' Only the Empresa line has no leading newline. If it is skipped, the label starts
                ' with a line break.
                objEmpresa = New Repositorio.Empresas
                objEmpresa.LoadByPrimaryKey(lngEmpresa)
                strMensagemRet &= "Empresa: " & lngEmpresa & " - " &
                                  objEmpresa.Desc_emp
            End If

            ' ******************************************************************************
            '   Buscando descrição da Obra
            ' ******************************************************************************
            If lngEmpresa <> 0 And strObra <> "" And blnRetornaObra Then

                ' The obra key is loaded together with the company, because LoadByPrimaryKey here
                ' takes both parts.
                objObrar = New Repositorio.Obras
                objObrar.LoadByPrimaryKey(strObra, lngEmpresa)
                strMensagemRet &= vbNewLine & "Obra: " & strObra & " - " & _
                                  objObrar.Descr_obr

            End If

            ' ******************************************************************************
            '   Buscando descrição do Produto (PlanProd) nesse caso
            ' ******************************************************************************
            If lngEmpresa <> 0 And strObra <> "" And intProduto <> 0 And blnRetornaProduto Then

                ' Code 2 reads the product description from PlanProd. The current contract value,
                ' even 0, is part of the lookup key.
                strMensagemRet &= vbNewLine & "Produto: " & intProduto & " - " & _
                                  RetornaDescricaoDadosPlanejamento(2, lngEmpresa, strObra, intContrato, intProduto)

            End If

            ' ******************************************************************************
            '   Buscando descrição do ContratoPL
            ' ******************************************************************************
            If lngEmpresa <> 0 And strObra <> "" And intProduto <> 0 And _
                intContrato <> 0 And blnRetornaContrato Then

                ' Code 1 reads the name of the person linked to the PlanProd row rather than a
                ' contract description.
                strMensagemRet &= vbNewLine & "ContratoPL: " & intContrato & " - " & _
                                  RetornaDescricaoDadosPlanejamento(1, lngEmpresa, strObra, intContrato, intProduto)

            End If


            ' ******************************************************************************
            '   Buscando descrição do Item
            ' ******************************************************************************
            If lngEmpresa <> 0 And strObra <> "" And intProduto <> 0 And _
                intContrato <> 0 And strItem <> "" And blnRetornaItem Then

                ' The item description comes from another component. When it is blank, only the
                ' item code is shown, with no trailing separator.
                strDescrItemPlanej = objComp.BuscarDescricaoItemPaiPl(lngEmpresa, strObra, intContrato, intProduto, strItem)
                If Trim(strDescrItemPlanej) <> "" Then
                    strMensagemRet &= vbNewLine & "Item: " & strItem & " - " & strDescrItemPlanej
                Else
                    strMensagemRet &= vbNewLine & "Item: " & strItem
                End If
            End If

            ' ******************************************************************************
            '   Buscando descrição do Servico
            ' ******************************************************************************
            If lngEmpresa <> 0 And strObra <> "" And intProduto <> 0 And _
                intContrato <> 0 And strItem <> "" And strServico <> "" And blnRetornaServico Then

                ' Code 0 returns the text "Registro não encontrado" when the service query has no
                ' rows.
                strMensagemRet &= vbNewLine & "Serviço: " & strServico & " - " & _
                                  RetornaDescricaoDadosPlanejamento(0, lngEmpresa, strObra, intContrato, intProduto, strItem, strServico)

            End If

            ' ******************************************************************************
            '   Buscando descrição do Insumo
            ' ******************************************************************************
            If lngEmpresa <> 0 And strObra <> "" And intProduto <> 0 And _
                intContrato <> 0 And strItem <> "" And strServico <> "" And _
                strInsumo <> "" And blnRetornaInsumo Then

                ' Code 3 looks the insumo up by company, obra and insumo code only. The product,
                ' contract, item and service shown above do not narrow it.
                strMensagemRet &= vbNewLine & "Insumo: " & strInsumo & " - " & _
                                  RetornaDescricaoDadosPlanejamento(3, lngEmpresa, strObra, intContrato, intProduto, strItem, strServico, strInsumo)
            End If

            ' ******************************************************************************
            ' Buscando o mês do planejamento
            ' ******************************************************************************
            If strMesPL <> "" And blnRetornaMesPl Then
                ' CDate throws when strMesPL cannot be parsed as a date. That exception propagates
                ' through the rethrowing Catch below.
                strMensagemRet &= vbNewLine & "Mês PL: " & Format(CDate(strMesPL), "MM/yyyy")
            End If

            ' ******************************************************************************
            '   Descrição Mensagem Auxiliar
            ' ******************************************************************************
            If bytConfigMensAux = 2 Then
                ' The auxiliary text goes on its own line after the last included level.
                strMensagemRet &= vbNewLine & strMensagemAux
            End If

        Catch ex As Exception

            ' The Catch only rethrows, so callers see the original exception unchanged.
            Throw

        End Try

        Return strMensagemRet
    End Function
    ''' <summary>
    ''' Retornar Descrição do Produto, Serviço, Insumo, ou Contrato PL
    ''' </summary>
    ''' <param name="bytQualDesc">Indica qual desc será retornada
    '''                           0 = Serviço
    '''                           1 = Contrato PL
    '''                           2 = Produto
    '''                           3 = Insumo
    ''' </param>
    ''' <param name="lngEmpresa"></param>
    ''' <param name="strObra"></param>
    ''' <param name="intContPL"></param>
    ''' <param name="intProdPl"></param>
    ''' <param name="strItemPl"></param>
    ''' <param name="strServPl"></param>
    ''' <param name="strInsPl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RetornaDescricaoDadosPlanejamento(ByVal bytQualDesc As Byte, Optional ByVal lngEmpresa As Short = 0, Optional ByVal strObra As String = "", Optional ByVal intContPL As Integer = 0, Optional ByVal intProdPl As Integer = 0, Optional ByVal strItemPl As String = "", Optional ByVal strServPl As String = "", Optional ByVal strInsPl As String = "") As String

        ' The description is chosen by bytQualDesc, following the codes in the summary above.
        ' Codes outside 0 to 3 return an empty string.
        Dim strSql As String
        Dim strDescricao As String
        Dim rs As Recordset
        Dim objContratos As New Repositorio.Contratos

        Try

            strDescricao = ""

            Select Case bytQualDesc
                Case 0 'serviço
                    ' The service query comes from an external helper. Its result must expose a
                    ' Descr_plt column, which is read below.
                    strSql = MobileIntegration.Utilitarios.UAUObras.ConsultarServicosPL(lngEmpresa, strObra, strItemPl, strServPl, intProdPl, intContPL, "", "*", "", "", "", "", False, "")
                    rs = objContratos.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)
                    ' Appending "" turns a database null into an empty string instead of failing
                    ' the assignment.
                    If Not rs.EOF Then strDescricao = rs.Fields("Descr_plt").Value & "" Else strDescricao = "Registro não encontrado"
                Case 1, 2 'contrato PL / produto
                    ' A contract value of -3 returns the fixed text "Indireto" without running a
                    ' query, for both code 1 and code 2.
                    If intContPL = -3 Then
                        strDescricao = "Indireto"
                    Else
                        strSql = ""
                        ' The LEFT JOIN to Pessoas makes ISNULL give "Registro não Encontrado"
                        ' when the PlanProd row exists but no person matches. When no PlanProd row
                        ' exists, the result stays an empty string.
                        If bytQualDesc = 1 Then
                            strSql = "SELECT ISNULL(Nome_Pes,'Registro não Encontrado') as Descricao"
                            strSql &= " FROM PlanProd LEFT JOIN Pessoas"
                            strSql &= " ON CodPes_ppl = Cod_Pes"
                        ElseIf bytQualDesc = 2 Then
                            strSql = "SELECT ISNULL(Descricao_ppl,'Registro não Encontrado') as Descricao"
                            strSql &= " FROM PlanProd "
                        End If
                        ' Both PlanProd queries share this WHERE clause, keyed on company, obra,
                        ' contract and product.
                        strSql &= " WHERE Empresa_ppl = " & CStr(lngEmpresa)
                        strSql &= " AND Obra_ppl = '" & Replace(strObra, "'", "''") & "'"
                        strSql &= " AND Contrato_ppl = " & intContPL
                        strSql &= " AND Prod_ppl = " & intProdPl

                        rs = objContratos.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)
                        If Not rs.EOF Then strDescricao = rs.Fields("Descricao").Value & ""
                    End If
                Case 3
                    ' Apostrophes in the obra and insumo codes are doubled so the values stay
                    ' inside their quoted SQL literals.
                    strSql = "SELECT Descr_ins FROM Insumos"
                    strSql &= " WHERE Empresa_ins = " & CStr(lngEmpresa)
                    strSql &= " AND Obra_ins = '" & Replace(strObra, "'", "''") & "'"
                    strSql &= " AND Cod_ins = '" & Replace(strInsPl, "'", "''") & "'"
                    rs = objContratos.LoadSqlRecordset(strSql, Nothing, CommandTypeEnum.adCmdText)
                    If Not rs.EOF Then strDescricao = rs.Fields("Descr_ins").Value & "" Else strDescricao = "Registro não encontrado"
            End Select
            Return strDescricao

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Corrigir diferenças de contratos vinculados
    ''' </summary>
    Public Sub CorrigirContratosInconsistentes(Optional ByVal empresa As Integer = 0, Optional ByVal obra As String = "", Optional ByVal contrato As Integer = 0, Optional ByVal empObra As String = "", Optional ByVal validaValVinculado As Boolean = True)

        Dim strSql As String
        Dim order As String
        Dim strColumns As String
        Dim comObjects As New Repositorio.Contratos
        Dim sql As String
        Dim where As String

        ' The source query comes from RetornaSQLContratosInconsistentes with both flags False. Its
        ' text must end where a WHERE clause can follow, and it must expose DiffTotalPago,
        ' TotalPago, ValorVincAtualizar and the eight ContratoPL key columns.
        sql = RetornaSQLContratosInconsistentes(empresa, obra, contrato, empObra, False, False)

        ' Only rows whose DiffTotalPago is 0 are corrected by either update.
        where = "DiffTotalPago = 0"

        strColumns = "ContratoPL.ValorAprov_ContPL = TabJoinConts.TotalPago"
        ' The first statement sets the approved value of each matching ContratoPL row to the paid
        ' total computed by the source query. The join uses all eight key columns, so each derived
        ' row updates only its own planning line.
        order = " UPDATE ContratoPL SET " & strColumns
        order &= " FROM ContratoPL AS Ctpl"
        order &= "    INNER JOIN ("
        order &= sql
        order &= " WHERE " & where
        order &= "    ) TabJoinConts"
        order &= "       ON Ctpl.Empresa_ContPl = TabJoinConts.Empresa_ContPl"
        order &= "       AND Ctpl.CodCont_ContPl = TabJoinConts.CodCont_ContPl"
        order &= "       AND Ctpl.Obra_ContPl = TabJoinConts.Obra_ContPl"
        order &= "       AND Ctpl.Ins_ContPl = TabJoinConts.Ins_ContPl"
        order &= "       AND Ctpl.Serv_ContPl = TabJoinConts.Serv_ContPl"
        order &= "       AND Ctpl.Item_ContPl = TabJoinConts.Item_ContPl"
        order &= "       AND Ctpl.Produto_ContPl = TabJoinConts.Produto_ContPl"
        order &= "       AND Ctpl.Contrato_ContPl = TabJoinConts.Contrato_ContPl"
        ' Both statements run through ExecuteSql, which takes no parameters. Everything is built
        ' into the text.
        comObjects.ExecuteSql(order)

        ' ******************************************************************************
        ' Caso não exista saldo do contrato (saldoConta - totalAPagar = 0), mas esteja
        ' comprometido ainda o valor de vinculado, deverá ser corrigido tbm esse valor
        ' para ficar igual ao pago.
        ' ******************************************************************************
        If validaValVinculado Then
            ' The second update runs only when validaValVinculado is True. It re-evaluates the
            ' same source query after the first update is already in place, then sets the linked
            ' value to ValorVincAtualizar.
            strColumns = "ContratoPL.ValorVinc_ContPL = TabJoinConts.ValorVincAtualizar"
            order = " UPDATE ContratoPL SET " & strColumns
            order &= " FROM ContratoPL AS Ctpl"
            order &= "    INNER JOIN ("
            order &= sql
            order &= " WHERE " & where
            order &= "    ) TabJoinConts"
            order &= "       ON Ctpl.Empresa_ContPl = TabJoinConts.Empresa_ContPl"
            order &= "       AND Ctpl.CodCont_ContPl = TabJoinConts.CodCont_ContPl"
            order &= "       AND Ctpl.Obra_ContPl = TabJoinConts.Obra_ContPl"
            order &= "       AND Ctpl.Ins_ContPl = TabJoinConts.Ins_ContPl"
            order &= "       AND Ctpl.Serv_ContPl = TabJoinConts.Serv_ContPl"
            order &= "       AND Ctpl.Item_ContPl = TabJoinConts.Item_ContPl"
            order &= "       AND Ctpl.Produto_ContPl = TabJoinConts.Produto_ContPl"
            order &= "       AND Ctpl.Contrato_ContPl = TabJoinConts.Contrato_ContPl"
            ' The two updates are separate calls, so this method issues no transaction of its own
            ' spanning both.
            comObjects.ExecuteSql(order)
        End If

    End Sub
End Class
