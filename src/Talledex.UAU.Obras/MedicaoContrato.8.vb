' Works out the total value tied to a contract and builds SQL text for the taxes on contract
' measurements. RetornarVlrVincContrato builds two queries, runs each through
' Contratos.LoadSqlRecordset and adds their results. It reads either temporary tables or the
' stored contract tables, depending on the caller's mode. The other two functions run nothing: one
' returns OUTER APPLY clauses for the CBS and IBS rates, and the other returns a query over the
' discounts of earlier approved measurements. The methods share no state, so they can be called in
' any order.
Imports System.Text
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class MedicaoContrato

    Public Function RetornarVlrVincContrato(lngNumContrato As Integer, blnMntContrato As Boolean, Optional blnAprovado As Boolean = False, Optional strAdiantContratoTemp As String = "#adiantcontrato", Optional strItensVinculoTemp As String = "#itensvinculo", Optional strEmpresa As String = "", Optional strObra As String = "", Optional blnContratoVinculado As Boolean = True) As Double
        Dim strSql As String
        Dim strSqlTotalContratoVinc As String
        Dim dblTotalVinculado As Double
        Dim rcs As Recordset
        Dim objContrato As New Contratos
        Dim intEmpresa As Integer

        Try
            ' strEmpresa must hold a whole number, because it is converted implicitly to Integer.
            ' Text that is not numeric raises an exception here, and the Catch below passes it on
            ' to the caller.
            intEmpresa = strEmpresa


            ' True reads the in-progress values from the temporary tables named by
            ' strAdiantContratoTemp and strItensVinculoTemp. Those tables must be visible on the
            ' connection that LoadSqlRecordset uses. False reads the stored AdiantamentoContrato
            ' and ContratoPl rows instead.
            If blnMntContrato Then
                ' Each temporary advance adds perc_tmp percent of valor_tmp; for example, 30 and
                ' 1000.00 give 300.00. Null columns count as zero, and the outer ISNULL makes an
                ' empty table yield 0 rather than NULL.
                strSql = "SELECT CAST(ISNULL(SUM(ISNULL((perc_tmp / 100),0) * CAST(ISNULL(valor_tmp,0) AS NUMERIC(18,2))),0) AS NUMERIC(18,2)) AS TotalAdiant "
                strSql = strSql & "FROM " & strAdiantContratoTemp & " "
                ' Leaves out advances already recorded in AdContSi for this company and contract,
                ' matched on num_tmp against NumAd_AdSi.
                strSql = strSql & "WHERE NOT EXISTS( "
                strSql = strSql & "SELECT Empresa_AdSi "
                strSql = strSql & "FROM AdContSi "
                strSql = strSql & "WHERE Empresa_AdSi = " & intEmpresa & " "
                strSql = strSql & "AND NumContrato_AdSi = " & lngNumContrato & " "
                strSql = strSql & "AND NumAd_AdSi = num_tmp )"

                ' Also leaves out advances whose numproc_tmp already exists as a type 3 process
                ' for this work. The process is found either in Dados_proc or in ContasPagas, and
                ' the work name has its quotes doubled so it stays a single SQL literal.
                If blnContratoVinculado Then
                    strSql = strSql & " AND NOT EXISTS( "
                    strSql = strSql & "SELECT DISTINCT Empresa_proc, Obra_proc, Num_proc "
                    strSql = strSql & "FROM Dados_proc "
                    strSql = strSql & "WHERE Empresa_proc = " & intEmpresa & " "
                    strSql = strSql & "AND Obra_proc = '" & Replace(strObra, "'", "''") & "' "
                    strSql = strSql & "AND TipoDoc_proc = 3 "
                    strSql = strSql & "AND Num_Proc = numproc_tmp "
                    strSql = strSql & "UNION "
                    strSql = strSql & "SELECT DISTINCT Empresa_pag, ObraProc_pag, NumProc_pag "
                    strSql = strSql & "FROM ContasPagas "
                    strSql = strSql & "WHERE Empresa_pag = " & intEmpresa & " "
                    strSql = strSql & "AND ObraProc_pag = '" & Replace(strObra, "'", "''") & "' "
                    strSql = strSql & "AND TipoProc_pag = 3 "
                    strSql = strSql & "AND NumProc_pag = numproc_tmp )"
                End If

                ' Both totals come from the same temporary item table, and the caller's
                ' blnAprovado flag later picks one of them. With no rows, SUM returns NULL.
                strSqlTotalContratoVinc = "SELECT SUM(CAST(valorvinc_tmp AS NUMERIC(18,2))) as ValorVinc, SUM(CAST(valoraprov_tmp AS NUMERIC(18,2))) as ValorAprov FROM " & strItensVinculoTemp
            Else
                ' For each stored advance of the contract not found in AdContSi, takes
                ' Valor_AdCont percent of its process total. That total adds the open installments
                ' (value plus surcharge minus discount, excluding type 3 documents) to the paid
                ' amounts with Status_Pag = 1 (excluding type 3). For example, 20 with
                ' installments of 800 and payments of 200 gives 0.20 × 1000 = 200. The literal
                ' Onde column keeps equal sums from the two sources from merging under UNION.
                strSql = "Select SUM(CAST(Valor AS NUMERIC(18,2))) AS TotalAdiant " & _
                         " From (SELECT (Valor_AdCont / 100) * " & _
                         " (SELECT CAST(ISNULL(SUM(Valor),0) AS NUMERIC(18,2)) as Total " & _
                         " FROM (SELECT SUM(((CAST(ValorParc_Proc AS NUMERIC(18,2)) + CAST(AcrescParc_Proc AS NUMERIC(18,2))) - CAST(DescParc_Proc AS NUMERIC(18,6)))) AS Valor, 'APG' AS Onde " & _
                         " FROM Parc_Proc " & _
                         " INNER JOIN dados_proc ON Parc_Proc.Empresa_proc = dados_proc.Empresa_proc  " & _
                         " AND Parc_Proc.Obra_Proc = dados_proc.Obra_Proc  " & _
                         " AND Parc_Proc.Num_Proc = dados_proc.Num_Proc" & _
                         " WHERE Parc_Proc.Empresa_Proc = Empresa_AdCont" & _
                         " And Parc_Proc.Obra_Proc = Obra_AdCont" & _
                         " And Parc_Proc.Num_Proc = NumProc_AdCont" & _
                         " AND dados_proc.TipoDoc_Proc <> 3 " & _
                         " GROUP BY Parc_Proc.Num_Proc " & _
                         " UNION " & _
                         " SELECT CAST(SUM(ValorProc_Pag) AS NUMERIC(18,2)) AS Valor, 'PGO' AS Onde " & _
                         " FROM ContasPagas " & _
                         " WHERE Empresa_Pag = Empresa_AdCont" & _
                         " And ObraProc_Pag = Obra_AdCont" & _
                         " And NumProc_Pag = NumProc_AdCont " & _
                         "     AND Status_Pag = 1" & _
                         " AND TipoProc_pag <> 3) as DadosProc) as Valor  " & _
                         " FROM AdiantamentoContrato " & _
                         " WHERE Empresa_AdCont = " & intEmpresa & "     " & _
                         " AND Contrato_AdCont = " & lngNumContrato & "     " & _
                         " AND Not Exists(Select Empresa_AdSi From AdContSi " & _
                         " Where Empresa_AdSi = Empresa_AdCont     " & _
                         " AND NumContrato_AdSi = Contrato_AdCont     " & _
                         " AND NumAd_AdSi = Num_AdCont)) TblAdiant"

                ' The stored counterpart of the temporary item totals: the linked and approved
                ' values of ContratoPl for this company and contract.
                strSqlTotalContratoVinc = "SELECT SUM(CAST(ValorVinc_ContPl AS NUMERIC(18,2))) AS ValorVinc, SUM(CAST(ValorAprov_ContPl AS NUMERIC(18,2))) AS ValorAprov " & _
                          "FROM ContratoPl " & _
                          " WHERE Empresa_ContPl = " & intEmpresa & _
                        " AND CodCont_ContPl = " & lngNumContrato
            End If



            ' The advance total is read only when a row comes back. Otherwise dblTotalVinculado
            ' keeps its default of zero.
            rcs = objContrato.LoadSqlRecordset(strSql)

            If (Not rcs.EOF) Then
                dblTotalVinculado = Dbl(rcs.Fields("TotalAdiant").value)
            End If

            ' The recordset variable is reused, so the first result must already have been read at
            ' this point.
            rcs = objContrato.LoadSqlRecordset((strSqlTotalContratoVinc))

            If Not rcs.EOF Then
                ' Picks the approved total when blnAprovado is set and the linked total otherwise.
                ' For example, advances of 300 plus a ValorVinc of 1500 return 1800.
                If blnAprovado Then
                    dblTotalVinculado = dblTotalVinculado + Dbl(rcs.Fields("ValorAprov").Value)
                Else
                    dblTotalVinculado = dblTotalVinculado + Dbl(rcs.Fields("ValorVinc").Value)
                End If
            End If



            ' Retorna o valor 
            RetornarVlrVincContrato = Round(dblTotalVinculado, 2)

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' The returned text is a fragment, not a full query. It refers to the aliases DescMedicao and
    ''' DescontoContrato, so it can only be appended after a FROM clause that already contains both.
    ''' It adds two sources named TabCidades and TabImposto.
    ''' </summary>
    Public Function RetornarQueryImpostosReformaTribMedicao() As String
        Dim sbQuery As StringBuilder

        Try
            sbQuery = New StringBuilder
            ' The city is taken from a UNION ALL of three sources: the measurement's city, the
            ' city of the contract's work, and the company's city. TOP 1 keeps a single row, so
            ' later lookups see one city and UF. For each tax type, the rate used is the latest
            ' one starting on or before the first day of the current month. DATEADD and DATEDIFF
            ' from day 0 cut GETDATE to that date. Type 9 comes from TabCBS, type 10 from
            ' TabIBSEstadual by UF, and type 11 from TabIBSMunicipal by city number.
            sbQuery.AppendLine("OUTER APPLY ( SELECT TOP 1 * FROM  (SELECT Cidades.Num_cid As NumCidade, Cidades.DescUF_cid AS UF FROM Cidades
                                            INNER JOIN Medicoes
                                                ON Medicoes.NumCid_med = Cidades.Num_cid
                                        WHERE Empresa_med = DescMedicao.Empresa_DescM
                                            AND Contrato_med = DescMedicao.Contrato_DescM
	                                        AND Cod_med = DescMedicao.CodMed_DescM
                                        UNION ALL
                                            SELECT Cidades.Num_cid As NumCidade, Cidades.DescUF_cid AS UF FROM Cidades
                                                INNER JOIN Obras
                                                    ON Obras.NumCid_obr =  Cidades.Num_cid
		                                        INNER JOIN Contratos ON Contratos.Empresa_cont =  DescMedicao.Empresa_DescM AND Contratos.Cod_cont = DescMedicao.Contrato_DescM
                                          WHERE Empresa_obr = Contratos.Empresa_cont
                                            AND cod_obr = Contratos.Obra_cont
                                        UNION ALL
                                            SELECT Cidades.Num_cid As NumCidade, Cidades.DescUF_cid AS UF FROM Cidades
                                                INNER JOIN Empresas
                                                    ON Empresas.NumCid_emp =  Cidades.Num_cid
                                          WHERE Codigo_emp = DescMedicao.Empresa_DescM ) TabCidades
                                        ) TabCidades
                                        OUTER APPLY (SELECT TabImposto.DataInicio , TabImposto.TipoImposto,
	                                                        CASE 
		                                                        WHEN TabImposto.TipoImposto = 9 THEN  TabImposto.Aliquota * (1 - (ISNULL(SUM(TabReducaoImposto.PorcentReducaoCBS_csf), 0) / 100.0))
		                                                        WHEN TabImposto.TipoImposto IN (10,11) THEN ISNULL(TabImposto.Aliquota, 0) * (1 - (ISNULL(SUM(TabReducaoImposto.PorcentReducaoIBS_csf), 0) / 100.0))
	                                                        END Aliquota
	                                                        FROM (SELECT DataInicio, Aliquota, TipoImposto
                                        FROM (
                                            SELECT TOP 1 DataInicio_tcbs  AS DataInicio, Aliquota_tcbs AS Aliquota, 9 AS TipoImposto
                                            FROM TabCBS
                                            WHERE DataInicio_tcbs <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
                                            ORDER BY DataInicio_tcbs DESC
                                        ) AS CBS
                                        UNION ALL
                                        SELECT DataInicio, Aliquota, TipoImposto
                                        FROM (
                                            SELECT TOP 1 DataInicio_tibse  AS DataInicio, Aliquota_tibse AS Aliquota, 10 AS TipoImposto
                                            FROM TabIBSEstadual
                                            WHERE DataInicio_tibse <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
		                                        AND DescUF_tibse = TabCidades.UF
                                            ORDER BY DataInicio_tibse DESC
                                        ) AS IBSMun
                                        UNION ALL
                                        SELECT DataInicio, Aliquota, TipoImposto
                                        FROM (
                                            SELECT TOP 1 DataInicio_tibsm  AS DataInicio, Aliquota_tibsm AS Aliquota, 11 AS TipoImposto
                                            FROM TabIBSMunicipal
                                            WHERE DataInicio_tibsm <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
	                                        AND NumCid_tibsm = TabCidades.NumCidade
                                            ORDER BY DataInicio_tibsm DESC
                                        ) AS IBSMun ) As TabImposto
                                        OUTER APPLY(
	                                        SELECT CodigoServicoFiscal.PorcentReducaoCBS_csf , CodigoServicoFiscal.PorcentReducaoIBS_csf from CodigoServicoFiscal
			                                        INNER JOIN Composicoes
				                                        ON CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp
			                                       INNER JOIN ItensMedicao Aux ON Ins_Item = Cod_comp
                                                   INNER JOIN Contratos ON Contratos.Empresa_cont = Aux.Empresa_Item AND Contratos.Cod_cont = Aux.Contrato_Item 
						                            INNER JOIN ItensContrato 
									                         ON ItensContrato.Empresa_itens = Aux.Empresa_Item 
									                         AND ItensContrato.Contrato_itens = Aux.Contrato_Item
									                         AND ItensContrato.Item_itens = Aux.ItensCont_Item
									                         AND ItensContrato.TipoServMat_Itens = 0   
                                                  WHERE Aux.Empresa_Item = DescMedicao.Empresa_DescM
													        AND Aux.CodMed_Item = DescMedicao.CodMed_DescM
													        AND Aux.Contrato_Item = DescMedicao.Contrato_DescM
                                                                AND Aux.ItensCont_Item = DescMedicao.Item_descM
									                         AND Contratos.ContratoAtual_cont = 1         
			                                        ) TabReducaoImposto
	                                        WHERE TabImposto.TipoImposto = DescontoContrato.Tipo_DescCon
	                                        GROUP BY TabImposto.DataInicio , TabImposto.TipoImposto,TabImposto.Aliquota
                                        ) TabImposto")

            Return sbQuery.ToString()

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds, without running it, a query over the discounts of measurements with a code up to and
    ''' including numMedicaoAtual. Only measurements with status 1 that were calculated on approval
    ''' are included. Rows are grouped per measurement, input, discount code, supplier and tax
    ''' service code. Only groups with a positive discount total are kept, ordered by measurement
    ''' code. The parameters are numeric and are written straight into the SQL text.
    ''' </summary>
    Public Function MontarQueryImpostosMedicoesAprovadasAnterioresPorChave(ByVal empresa As Int16,
                                                                           ByVal contrato As Integer,
                                                                           ByVal numMedicaoAtual As Integer,
                                                                           ByVal blnImprimirInfoFornecedor As Boolean,
                                                                           ByVal codPessoaContratada As Integer) As String
        Dim strSQL As StringBuilder
        Try
            strSQL = New StringBuilder
            ' Placeholders 0 to 2 take the company, contract and measurement limit. Placeholder 3
            ' becomes a filter on the contracted person only when the supplier flag is set and the
            ' code is above zero; otherwise it is empty. Any literal brace added to this text must
            ' be doubled for String.Format. The constant column IncluirDescCalculo is 'S' on every
            ' row.
            strSQL.AppendLine(String.Format(" SELECT * FROM (
                              SELECT CodMed_Item, ItensMedicao.Ins_Item, Medicoes.CalcAprov_med, CodDescI_DescM, TaxaDescI_DescM AS Taxa, ISNULL(SUM(Valor_DescI),0) AS ValorFixo,
                                    ISNULL(Forn_descI, 0) AS FornContrato, ISNULL(ChqNominal_DescI, '') AS Nominal, Serv_Itens, Reaj_Itens,
                                    ISNULL(SUM(Valor_DescM), 0) AS ValorDesconto, ISNULL(NumCsf_comp, 0) AS NumCsf_comp, Medicoes.NumCid_med,
                                    'S' IncluirDescCalculo
                              FROM ItensMedicao
                             INNER JOIN Medicoes
                                ON ItensMedicao.Empresa_Item = Medicoes.Empresa_med
                               AND ItensMedicao.Contrato_Item = Medicoes.Contrato_med
                               AND ItensMedicao.CodMed_Item = Medicoes.Cod_med
                             INNER JOIN ItensContrato
                                ON ItensMedicao.Empresa_Item = ItensContrato.Empresa_Itens
                               AND ItensMedicao.Contrato_Item = ItensContrato.Contrato_Itens
                               AND ItensMedicao.Ins_Item = ItensContrato.Serv_itens
                               AND ItensMedicao.ItensCont_Item = ItensContrato.Item_itens 
                              LEFT JOIN Composicoes ON Cod_comp = Serv_itens  INNER JOIN DescMedicao
                                ON Empresa_DescM = Empresa_Item
                               AND Contrato_DescM = Contrato_Item
                               AND CodMed_DescM = CodMed_Item
                               AND Item_DescM = Item_Itens
                           LEFT JOIN DescItensContrato ON Empresa_DescI = Empresa_DescM AND Contrato_DescI = Contrato_DescM AND Item_DescI = Item_DescM AND Cod_DescI = CodDescI_DescM
                          WHERE Medicoes.Empresa_med =  {0} 
                               AND Medicoes.Contrato_med = {1}    
                               AND Medicoes.Cod_med <= {2}    
                               AND Medicoes.Status_med = 1 
                               AND CalcAprov_med = 1 
                               {3}
                         GROUP BY CodMed_Item, ItensMedicao.Ins_Item, Medicoes.CalcAprov_med, CodDescI_DescM, TaxaDescI_DescM, ISNULL(Forn_descI, 0), ISNULL(ChqNominal_DescI, ''), Serv_Itens, Reaj_Itens, ISNULL(NumCsf_comp, 0), Medicoes.NumCid_med
                         ) As TabDescontosGeral
                           WHERE TabDescontosGeral.ValorDesconto > 0
                           ORDER BY TabDescontosGeral.CodMed_Item ", empresa, contrato, numMedicaoAtual, If(blnImprimirInfoFornecedor And codPessoaContratada > 0, String.Format(" AND Medicoes.CodPes_med = {0}", codPessoaContratada), "")))
            Return strSQL.ToString()

        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
