' Builds and runs SQL for two lookups about one CapacitacaoRH record: which tpCR codes apply in a
' calculation month, and how each payment's dependent deduction amount is split across that
' record's dependents. ConsultarTabInfoIRComplem_tpCR reads the record's category, tax
' classification and residence country. It calls the private
' ConsultarTabInfoIRComplem_TiposDeCalculo at most once to learn which calculation types were paid
' that month, then turns the matches into one UNION ALL query. ConsultarTabInfoIRCR_dedDepen fills
' a session temp table with the split and then reads it back, so its statements must run in that
' order.
Imports Talledex.UAU.DAL.UAUADODBUtil

Partial Public Class GerCapacitacao

    ''' <summary>
    ''' Returns a one-column recordset (tpCR) with one row per code that applies, or no rows when
    ''' nothing matches. Codes are chosen here in VB and only emitted as literal SELECTs, so the
    ''' final query reads no table.
    ''' </summary>
    Public Function ConsultarTabInfoIRComplem_tpCR(numCapRH As Integer, mesCalculo As Date) As UAUADODB.Recordset
        Dim sqlRec As UAUADODB.Recordset
        Dim sql As New System.Text.StringBuilder
        Dim capRh As New Talledex.UAU.Repositorio.CapacitacaoRH
        Dim calc As New Talledex.UAU.Repositorio.Calculo

        Try
            Dim varExisteTabela As Boolean
            Dim varSQL As String
            ' Set once tabCalculos has been loaded, so the ClassTrib "22" branch and the CodCateg
            ' "104" branch share one query instead of running it twice.
            Dim varExisteTipoCalculo As Boolean
            Dim tabCalculos As New Talledex.UAU.Repositorio.Calculo
            ' Allowed CodCateg values, one list per rule below. Membership is tested with
            ' String.Contains on the comma-separated text; for example, CodCateg "105" is found in
            ' codigosCodCateg1030.
            Dim codigosCodCateg1365A As String = "201, 202, 701, 711, 712, 731, 734, 738, 741, 751, 771, 781"
            Dim codigosCodCateg1365B As String = "101, 102, 103, 105, 106, 107, 108, 111, 201, 202"
            Dim codigosCodCateg10180 As String = "101, 102, 103, 105, 106, 107, 108, 111, 301, 302, 303, 304, 305, 306, 307, 308, 309, 310, 311, 312, 313, 314, 401, 410, 501, 721, 722, 723, 761, 901, 902, 903, 904, 906"
            Dim codigosCodCateg1030 As String = "101, 102, 103, 105, 106, 107, 108, 111"

            varSQL = ""

            ' First query: does any credit (CredDeb 'C') entry with BaseCalculo_PD 6 exist for
            ' numCapRH in the month? It looks at payroll entries joined to Calculo and at Rescisao
            ' entries joined by Num_Res. Only the row count is used.
            sql.AppendLine("Select NumCapRH FROM (")
            sql.AppendLine("      Select NumCapRH_PDC As NumCapRH, Calculo.DataPgto_Cal As DataFolha, CredDeb_PDC As CredDeb, BaseCalculo_PD FROM VwProvDescCalc")
            sql.AppendLine("      INNER JOIN Calculo On NumCapRH_Cal = VwProvDescCalc.NumCapRH_PDC And Calculo.DataFolha_Cal = VwProvDescCalc.DataFolha_PDC")
            sql.AppendLine("      UNION")
            sql.AppendLine("      Select NumCapRH_PdRes As NumCapRH, DataPgto_Res As DataFolha, CredDeb_PdRes As CredDeb, BaseCalculo_PD FROM VwProvDescRescisao")
            sql.AppendLine("      INNER JOIN Rescisao On NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes And Rescisao.Num_Res = VwProvDescRescisao.NumRes_PdRes")
            sql.AppendLine("   ) As Tab")
            sql.AppendLine(String.Format("  WHERE Tab.NumCapRH = {0}", numCapRH))
            ' The window runs from mesCalculo to the month-end date RetornaInicioFimMes gives for
            ' it, so a mesCalculo on day 1 covers that whole month.
            sql.AppendLine(String.Format("  And Tab.DataFolha BETWEEN {0} And {1}", FormatarDataBD(mesCalculo, False), FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.FinalMes, mesCalculo), False)))
            sql.AppendLine(" And Tab.BaseCalculo_PD = 6 And Tab.CredDeb = 'C'")

            calc.loadDefaultView(sql.ToString())
            ' Feeds only the codigosCodCateg1030 rule below.
            varExisteTabela = calc.RowCount > 0

            sql.Clear()
            ' Second query: the record's ClassTrib, its CodCateg mapped through DeParaESocial type
            ' 4, and paisResidExt. paisResidExt is NULL when ESocial_Nacao is 105, or when the
            ' address, city, state or country lookup finds nothing, because those are LEFT JOINs.
            sql.AppendLine(" SELECT ClassTrib.CodClasTributaria_empes AS ClassTrib, CategTrab.CodESocial_dpes AS CodCateg, CASE WHEN Nacao.ESocial_Nacao <> 105 THEN Nacao.ESocial_Nacao ELSE NULL END AS paisResidExt FROM CapacitacaoRH ")
            sql.AppendLine(" INNER JOIN ( ")
            ' This subquery supplies Empresa_CapEmp, which links the record to its EmpresaESocial
            ' classification. The WHERE below narrows it to this record and to DataFolha_CapEmp
            ' equal to mesCalculo.
            sql.AppendLine(String.Format("     {0}", RetornarSQLCapRHEmpresaPorVariosNumCapMes(numCapRH, mesCalculo)))
            sql.AppendLine(" ) AS CapRHEmpresa ON Num_CapRH = NumCapRh_CapEmp")
            sql.AppendLine(" INNER JOIN EmpresaESocial ClassTrib ON Empresa_CapEmp = ClassTrib.Empresa_empes ")
            sql.AppendLine(" INNER JOIN DeParaESocial CategTrab ON CodUAU_dpes = CodCTrab_CapRH AND Tipo_dpes = 4 ")
            sql.AppendLine(" LEFT  JOIN PesEndereco ON CodPes_pend = CodPes_CapRH AND Tipo_pend = 0 ")
            sql.AppendLine(" LEFT  JOIN Cidades ON NumCid_pend = Cidades.Num_cid ")
            sql.AppendLine(" LEFT  JOIN CadastroUF ON CodNacao_cid = CadastroUF.CodNacao_uf AND DescUF_cid   = CadastroUF.Desc_uf ")
            sql.AppendLine(" LEFT  JOIN Nacao ON Nacao.Codigo_Nacao = CadastroUF.CodNacao_uf ")

            sql.AppendLine(String.Format("WHERE DataFolha_CapEmp = {0}", FormatarDataBD(mesCalculo, False)))
            sql.AppendLine(String.Format("      AND NumCapRh_CapEmp = {0}", numCapRH))

            capRh.loadDefaultView(sql.ToString())

            ' With no row nothing is appended, and the method ends in the empty fallback query.
            If capRh.RowCount > 0 Then
                ' Only the current (first) row is read. The rules in this branch cover records
                ' without a foreign residence country; the Else branch covers the rest.
                If capRh.IsColumnNull("paisResidExt") Then
                    If varExisteTabela And codigosCodCateg1030.Contains(capRh.GetColumn("CodCateg")) Then
                        varSQL = varSQL & "SELECT '356201' AS tpCR UNION ALL "
                    End If

                    ' ClassTrib splits the next two rules. Anything other than "22" with a
                    ' codigosCodCateg10180 category adds 056107. "22" with a codigosCodCateg1365B
                    ' category adds one code per calculation type paid.
                    If capRh.GetColumn("ClassTrib") <> "22" And codigosCodCateg10180.Contains(capRh.GetColumn("CodCateg")) Then
                        varSQL = varSQL & "SELECT '056107' AS tpCR UNION ALL "
                    End If

                    If capRh.GetColumn("ClassTrib") = "22" And codigosCodCateg1365B.Contains(capRh.GetColumn("CodCateg")) Then
                        If Not varExisteTipoCalculo Then
                            tabCalculos = ConsultarTabInfoIRComplem_TiposDeCalculo(numCapRH, mesCalculo)
                        End If

                        varExisteTipoCalculo = True

                        If tabCalculos.RowCount > 0 Then
                            While Not tabCalculos.DefaultView.EOF
                                ' Mapping: type 1 → 056111, 2 → 056113, 3 → 056112. If the month
                                ' has rows in both Calculo and DecimoTerceiro, types 1 and 3 come
                                ' back and both 056111 and 056112 are added.
                                Select Case tabCalculos.GetColumn("TipoCalculo")
                                    Case 1
                                        varSQL = varSQL & "SELECT '056111' AS tpCR UNION ALL "
                                    Case 2
                                        varSQL = varSQL & "SELECT '056113' AS tpCR UNION ALL "
                                    Case 3
                                        varSQL = varSQL & "SELECT '056112' AS tpCR UNION ALL "
                                End Select
                                tabCalculos.DefaultView.MoveNext()
                            End While
                        End If
                    End If

                    ' Same calculation types with another code set (1 → 056108, 2 → 056109, 3 →
                    ' 056110). tabCalculos is reused when the previous branch already loaded it.
                    If capRh.GetColumn("CodCateg") = "104" Then
                        If Not varExisteTipoCalculo Then
                            tabCalculos = ConsultarTabInfoIRComplem_TiposDeCalculo(numCapRH, mesCalculo)
                        End If

                        varExisteTipoCalculo = True

                        If tabCalculos.RowCount > 0 Then
                            While Not tabCalculos.DefaultView.EOF
                                Select Case tabCalculos.GetColumn("TipoCalculo")
                                    Case 1
                                        varSQL = varSQL & "SELECT '056108' AS tpCR UNION ALL "
                                    Case 2
                                        varSQL = varSQL & "SELECT '056109' AS tpCR UNION ALL "
                                    Case 3
                                        varSQL = varSQL & "SELECT '056110' AS tpCR UNION ALL "
                                End Select
                                tabCalculos.DefaultView.MoveNext()
                            End While
                        End If
                    End If

                    ' Applies whatever the ClassTrib, in addition to any code added above.
                    If codigosCodCateg1365A.Contains(capRh.GetColumn("CodCateg")) Then
                        varSQL = varSQL & "SELECT '058806' AS tpCR UNION ALL "
                    End If
                Else
                    ' For records with a foreign residence country, only paisResidExt "586"
                    ' together with CodCateg "712" yields a code.
                    If capRh.GetColumn("paisResidExt") = "586" AndAlso
                       capRh.GetColumn("CodCateg") = "712" Then
                        varSQL = varSQL & "SELECT '061001' AS tpCR UNION ALL "
                    End If
                End If
            End If

            If varSQL.Length > 0 Then
                ' Each fragment ends in "UNION ALL " (10 characters), so dropping the last 10
                ' leaves a valid query. For example, "SELECT '056107' AS tpCR UNION ALL SELECT
                ' '058806' AS tpCR UNION ALL " becomes two SELECTs joined by one UNION ALL.
                varSQL = Left(varSQL, Len(varSQL) - 10)
            Else
                ' Returns no rows but still exposes a tpCR column, so the caller gets an empty
                ' recordset instead of a failing empty query.
                varSQL = "SELECT NULL AS tpCR WHERE 0=1"
            End If

            ' calc is reused for this query; after the existence check, its earlier result
            ' mattered only through varExisteTabela.
            calc.loadDefaultView(varSQL)
            sqlRec = calc.UAURecordset

        Catch ex As Exception
            Throw
        End Try
        Return sqlRec

    End Function

    ''' <summary>
    ''' Returns the distinct calculation types paid to numCapRH in the month window. Type 1 comes
    ''' from Calculo, CalculoMes, Ferias, and Rescisao rows whose entries have Irrf_PD 'S'; type 2
    ''' from Rescisao with 'D'; type 3 from DecimoTerceiro. The caller walks the result through
    ''' DefaultView.
    ''' </summary>
    Private Function ConsultarTabInfoIRComplem_TiposDeCalculo(numCapRH As Integer, mesCalculo As Date) As Talledex.UAU.Repositorio.Calculo
        Dim sql As New System.Text.StringBuilder
        Dim calc As New Talledex.UAU.Repositorio.Calculo

        Try
            ' The outer DISTINCT leaves at most one row per type, so each type adds its code once.
            ' A Rescisao with both 'S' and 'D' entries yields both type 1 and type 2.
            sql.AppendLine(" SELECT DISTINCT TabCalc.TipoCalculo FROM ( ")
            sql.AppendLine("     SELECT 1 AS TipoCalculo, NumCapRH_Cal AS NumCapRH, DataPgto_Cal AS DataPgto FROM Calculo UNION")
            sql.AppendLine("     SELECT 1 AS TipoCalculo, NumCapRH_CalM, DataPgto_CalM FROM CalculoMes UNION")
            sql.AppendLine("     SELECT 1 AS TipoCalculo, NumCapRH_Fer, DataPgto_Fer FROM Ferias UNION")
            sql.AppendLine("     SELECT DISTINCT 2 AS TipoCalculo, NumCapRH_Res, DataPgto_Res FROM Rescisao")
            sql.AppendLine("         INNER JOIN VwProvDescRescisao ON NumCapRH_PdRes = NumCapRH_Res AND NumRes_PdRes = Num_Res ")
            sql.AppendLine("         WHERE Irrf_PD = ('D') UNION")
            sql.AppendLine("     SELECT DISTINCT 1 AS TipoCalculo, NumCapRH_Res, DataPgto_Res FROM Rescisao ")
            sql.AppendLine("         INNER JOIN VwProvDescRescisao ON NumCapRH_PdRes = NumCapRH_Res AND NumRes_PdRes = Num_Res")
            sql.AppendLine("         WHERE Irrf_PD = ('S') UNION")
            sql.AppendLine("     SELECT 3 AS TipoCalculo, NumCapRH_DTer, DataPgto_Dter FROM DecimoTerceiro ")
            sql.AppendLine(" ) TabCalc ")
            sql.AppendLine(String.Format(" WHERE NumCapRH = {0}", numCapRH))
            ' Same window as the caller, compared on DataPgto.
            sql.AppendLine(String.Format(" AND DataPgto BETWEEN {0} AND {1}", FormatarDataBD(mesCalculo, False), FormatarDataBD(RetornaInicioFimMes(TipoDataRetorno.FinalMes, mesCalculo), False)))

            calc.loadDefaultView(sql.ToString())

        Catch ex As Exception
            Throw
        End Try

        Return calc
    End Function

    ''' <summary>
    ''' Returns one row per CapacitacaoRH record, tpRend and dependent CPF, holding that dependent's
    ''' share of the dependent deduction. EventoPendente rows are selected by NumSeq_evtp when
    ''' numSeq is positive, otherwise by NumLote_evtp.
    ''' </summary>
    Public Function ConsultarTabInfoIRCR_dedDepen(numSeq As Integer, numLote As Integer) As UAUADODB.Recordset
        Dim sqlRec As UAUADODB.Recordset
        ' Declared As Object, so AppendLine and clear are late-bound calls on the StringBuilder.
        Dim sql As Object = New System.Text.StringBuilder
        Dim CapRH As New Talledex.UAU.Repositorio.CapacitacaoRH
        ' Supplies the Codigo values of RemuneracaoMensal, DecimoTerceiro and Ferias that tag each
        ' source as tpRend inside the SQL text.
        Dim enTipoRend As New EnTipoRendimento
        Try

#Region "Criar Tab Temp"

            ' Dropping a leftover #TabInfoIRCR_dedDepen lets SELECT INTO create it again when the
            ' method runs twice in one session; otherwise the second call fails because the table
            ' already exists.
            Cnuau.Execute("IF OBJECT_ID(N'TEMPDB..#TabInfoIRCR_dedDepen',N'U') IS NOT NULL DROP TABLE #TabInfoIRCR_dedDepen")

            ' TabCalculos collects each positive dependent deduction amount, with its payment date
            ' moved to the first of the month. Rescisao amounts count as RemuneracaoMensal when
            ' entries have Irrf_PD 'S' and as DecimoTerceiro for 'D'. OUTER APPLY takes the
            ' per-dependent value in force on that date (latest DataInicioVig_IRDesc not after
            ' it), and QtdeDepCalc is the amount divided by it, rounded. QtdDepBD counts
            ' dependents eligible in DataFolha_evtp, and QtdeDepDedRetornada is the smaller of the
            ' two counts.
            sql.AppendLine($"
                    SELECT dtnasc_pes, tpRend, NumCapRH, cpfDep, SUM((CAST(vlrDedDepOriginal AS DECIMAL(18,2))/NULLIF(QtdeDepDedRetornada,0))) AS vlrDedDep
                    INTO #TabInfoIRCR_dedDepen
                    FROM (
	                    SELECT tpRend, NumCapRH_Cal AS NumCapRH, Pessoas.cpf_pes AS cpfDep, 
                               vlrDedDepOriginal, vlrDedDepCalc, QtdeDepCalc, dtnasc_pes, QtdDepBD,                               
                                ROW_NUMBER() OVER(
                                    PARTITION BY tpRend, TabDedDepen.NumCapRH_Cal, TabDedDepen.DataPgto_Cal, TabDedDepen.vlrDedDepOriginal
                                    ORDER BY dtnasc_pes DESC
                                ) AS NumRow,
						       (CASE WHEN QtdDepBD > QtdeDepCalc THEN QtdeDepCalc
							         WHEN QtdDepBD < QtdeDepCalc THEN QtdDepBD
							         ELSE QtdDepBD 
						        END ) QtdeDepDedRetornada
	                    FROM (
		                    SELECT tpRend, 		
			                    TabCalculos.ValDepIrrf_Cal AS vlrDedDepOriginal,
                                (TabCalculos.ValDepIrrf_Cal/(ROUND((ValDepIrrf_Cal/TabIRRFDesc.ValorDedDependente_IRDesc), 0))) AS vlrDedDepCalc, 
			                    ROUND((TabCalculos.ValDepIrrf_Cal/TabIRRFDesc.ValorDedDependente_IRDesc), 0) AS QtdeDepCalc, 
			                    TabCalculos.NumCapRH_Cal, TabCalculos.DataPgto_Cal
		                    FROM (					
			                    SELECT {enTipoRend.RemuneracaoMensal.Codigo} AS tpRend, NumCapRH_Cal, {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPgto_Cal", False)} AS DataPgto_Cal, ValDepIrrf_Cal
			                    FROM Calculo
			                    WHERE ValDepIrrf_Cal > 0
                                UNION 
			                    SELECT {enTipoRend.RemuneracaoMensal.Codigo} AS tpRend, NumCapRH_Res,  {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPgto_Res", False)}  AS DataPgto_Res, VlrDedIRRFDependente_Res
			                    FROM Rescisao
								INNER JOIN VwProvDescRescisao 
									ON VwProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res 
										AND VwProvDescRescisao.NumRes_PdRes = Rescisao.Num_Res
										AND VwProvDescRescisao.Irrf_PD = ('S')
			                    WHERE VlrDedIRRFDependente_Res > 0
			                    UNION
		                        SELECT {enTipoRend.DecimoTerceiro.Codigo} AS tpRend,NumCapRH_DTer, {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPgto_Dter", False)}  AS DataPgto_Dter, ValDepIrrf_Dter
			                    FROM DecimoTerceiro
			                    WHERE ValDepIrrf_Dter > 0

                                UNION
			                    SELECT {enTipoRend.DecimoTerceiro.Codigo} AS tpRend, NumCapRH_Res, {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPgto_Res", False)} AS DataPgto_Res, VlrDedIRRFDependente_Res
			                    FROM Rescisao
								INNER JOIN VwProvDescRescisao 
									ON VwProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res 
										AND VwProvDescRescisao.NumRes_PdRes = Rescisao.Num_Res
										AND VwProvDescRescisao.Irrf_PD = ('D')
			                    WHERE VlrDedIRRFDependente_Res > 0

                                UNION
			                    SELECT  {enTipoRend.Ferias.Codigo} AS tpRend, NumCapRH_Fer, {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPgto_Fer", False)} AS DataPgto_Fer, VlrDedIRRFDependente_Fer
			                    FROM Ferias
			                    WHERE VlrDedIRRFDependente_Fer > 0
		                    ) TabCalculos
		                    OUTER APPLY (
			                    SELECT TOP 1 COALESCE(ValorDedDependente_IRDesc, 0) AS ValorDedDependente_IRDesc
			                    FROM TabIRRFDesconto
			                    WHERE DataInicioVig_IRDesc <= TabCalculos.DataPgto_Cal						
			                    ORDER BY DataInicioVig_IRDesc DESC
		                    ) TabIRRFDesc
	                    )TabDedDepen
                    INNER JOIN CapacitacaoRH 
	                    ON CapacitacaoRH.Num_CapRH = TabDedDepen.NumCapRH_Cal
                    INNER JOIN Dependente 
	                    ON   Dependente.CodFunc_Dep  = CapacitacaoRH.CodPes_CapRH 
                    INNER JOIN Pessoas 
	                    ON Pessoas.cod_pes = Dependente.CodDepCad_Dep 
                    INNER JOIN EventoPendente
                        ON NumCapRH_evtp = Num_CapRH
                        AND {(IIf(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote))}
                        AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("TabDedDepen.DataPgto_Cal", False)} = DataFolha_evtp
					OUTER APPLY ( SELECT COUNT (*) AS QtdDepBD
								FROM CapacitacaoRH 
								INNER JOIN Dependente
								    ON   Dependente.CodFunc_Dep  = CapacitacaoRH.CodPes_CapRH 
                                INNER JOIN Pessoas 
	                                ON Pessoas.cod_pes = Dependente.CodDepCad_Dep 
                                INNER JOIN EventoPendente
                                    ON NumCapRH_evtp = Num_CapRH
                                        AND {(IIf(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote))}
                                WHERE   {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Pessoas.dtnasc_pes", False)} <= EventoPendente.DataFolha_evtp
                                    AND CapacitacaoRH.Num_CapRH = TabDedDepen.NumCapRH_Cal
                                    AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("ISNULL(Dependente.DataBaixaIRRF_Dep, EventoPendente.DataFolha_evtp)", False)} >= EventoPendente.DataFolha_evtp
                                    AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("ISNULL(Dependente.DataInicio_Dep, EventoPendente.DataFolha_evtp)", False)} <= EventoPendente.DataFolha_evtp
                                    AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("ISNULL(Dependente.DataCancelamento_Dep, EventoPendente.DataFolha_evtp)", False)} >= EventoPendente.DataFolha_evtp
								)TabQtdDep
                    WHERE   {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Pessoas.dtnasc_pes", False)} <= EventoPendente.DataFolha_evtp
                        AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("ISNULL(Dependente.DataBaixaIRRF_Dep, DataPgto_Cal)", False)} >= EventoPendente.DataFolha_evtp
                        AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("ISNULL(Dependente.DataInicio_Dep, DataPgto_Cal)", False)} <= EventoPendente.DataFolha_evtp
                        AND {ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("ISNULL(Dependente.DataCancelamento_Dep, DataPgto_Cal)", False)} >= EventoPendente.DataFolha_evtp
                    )TAB 
                    WHERE  NumRow <= QtdeDepDedRetornada
                    GROUP BY NumCapRH, tpRend, cpfDep, dtnasc_pes
                    ORDER BY dtnasc_pes DESC
                ")

            ' Rows are numbered youngest dependent first within each payment, and only the first
            ' QtdeDepDedRetornada are kept, each getting the amount divided by that count. For
            ' example, 379.18 with a per-dependent value of 189.59 gives QtdeDepCalc 2; with three
            ' eligible dependents, the two youngest get 189.59 each. Shares from several payment
            ' dates are then summed per dependent and tpRend, and NULLIF turns a zero count into
            ' NULL instead of a division error.
            Cnuau.Execute(sql.ToString())
            sql.clear()
#End Region
#Region "Consultar Tab Temp"
            sql.AppendLine($"
                    SELECT * 
                    FROM  #TabInfoIRCR_dedDepen")

            ' The temp table exists only in the session that created it, so this read depends on
            ' LoadSqlRecordset reaching the same session Cnuau used.
            sqlRec = CapRH.LoadSqlRecordset(sql.ToString())
#End Region
        Catch ex As Exception
            Throw
        End Try
        Return sqlRec
    End Function
End Class
