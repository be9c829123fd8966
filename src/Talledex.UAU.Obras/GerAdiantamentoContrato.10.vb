' Spreads a contract advance over its item rows and manages the links between advances and
' measurements. One routine divides an advance amount among the advance's item rows in proportion
' to each row's price. It carries rounding residue from row to row and writes the results into two
' linked session temp tables, #siadiant and #siprocesso. Another routine only returns SQL text
' that prices a process item against the advance percentage. The validation routine combines two
' private link-count checks and, when a process is tied to exactly one measurement and has no
' addition, hands off to a routine that snapshots the advance-measurement links into temp tables
' and then deletes them.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports Newtonsoft.Json

Partial Public Class GerAdiantamentoContrato

    '**************************************************************************************************************************
    'Criado em 11/07/2018
    'Tabela temporária para armazenar as medições x contratos x adto
    Public Sub CriarTabTempVincularAcontSi(ByVal empresa As Short, _
                                           ByVal obra As String, _
                                           ByVal contrato As Integer, _
                                           ByVal numAdiantamento As Integer, ByVal valorAdiant As Double)

        ' Rows come from ConsultarAdContSi for the given advance. Each row's share of valorAdiant
        ' is Preco_AdSi / Total_AdCont * valorAdiant. The share is rounded, corrected for
        ' accumulated rounding residue and, on the last row, for any gap to valorAdiant. It is
        ' then inserted into #siadiant and, keyed by the new #siadiant identity, into #siprocesso.
        Dim sql As String
        Dim sqlInsertSi As String
        Dim sqlInsertSiproc As String
        Dim objAdContSi As New GerContratos
        Dim objAdContSiTemp As New AdContSi
        Dim rsTemp As New UAUADODB.Recordset
        Dim descricServ As String
        Dim descricItem As String
        ' Running sum of rounded share minus unrounded share across rows; once it reaches a cent
        ' it is paid back into the current row so rounding differences do not pile up.
        Dim totAcumuladoAdSi As Double
        ' Counts the rows processed so far; it is compared with RowCount to detect the last row,
        ' where the final balancing happens.
        Dim continuarLoop As Long
        ' Sum of the shares assigned so far, used on the last row to make the shares add up to
        ' valorAdiant.
        Dim totalAdiant As Double
        Dim rs2 As New UAUADODB.Recordset
        Dim resultado As Double
        Dim sc As New SqlClientEntity
        Dim Sql_Comm As New System.Text.StringBuilder
        Dim p As New GerPlanejamento
        Dim objInsumos As New Repositorio.Insumos
        Dim util As New FormatarUtil
        Dim formato As String = ""
        Dim comm As New ComandosSQLNoQuery
        Try

            ' Both temp tables are dropped first so the method can run again in the same session
            ' without CREATE TABLE failing on an existing table.
            Cnuau.Execute("IF (OBJECT_ID('TempDB.dbo.#siprocesso') IS NOT NULL) DROP TABLE #siprocesso")
            Cnuau.Execute("IF (OBJECT_ID('TempDB.dbo.#siadiant') IS NOT NULL) DROP TABLE #siadiant")

            ' Text key columns use COLLATE database_default so comparisons with permanent-table
            ' columns do not raise collation conflicts with tempdb's default collation.
            Sql_Comm.AppendLine(" CREATE TABLE #siprocesso " & _
                        "(insproc_tmp varchar(265) COLLATE database_default NOT NULL, " & _
                        "ins_tmp varchar(10) COLLATE database_default NOT NULL, " & _
                        "serv_tmp varchar(10) COLLATE database_default NOT NULL, " & _
                        "itempl_tmp varchar(50) COLLATE database_default NOT NULL, " & _
                        "contrato_tmp Int NOT NULL , " & _
                        "produto_tmp Int NOT NULL, " & _
                        "mes_tmp datetime NOT NULL, " & _
                        "valabater_tmp numeric(18, 6) NOT NULL , " & _
                        "idsiad_tmp Int NOT NULL, " & _
                        "id_tmp int IDENTITY (1, 1) NOT NULL)")
            ' Sql_Comm is reused for every statement, so it is cleared after each execution;
            ' otherwise the next AppendLine would resend the previous text.
            Cnuau.Execute(Sql_Comm.ToString)
            Sql_Comm.Clear()

            ' In #siadiant, valor_tmp receives the computed share and saldo_tmp the row's full
            ' Preco_AdSi. Its id_tmp identity is what #siprocesso.idsiad_tmp stores to tie each
            ' process row to its advance row.
            Sql_Comm.AppendLine(" CREATE TABLE #siadiant " & _
                        "(insproc_tmp varchar(265) COLLATE database_default NULL, " & _
                        "ins_tmp varchar(10) COLLATE database_default NOT NULL, " & _
                        "descrins_tmp varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , " & _
                        "unid_tmp varchar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , " & _
                        "serv_tmp varchar(10) COLLATE database_default NOT NULL, " & _
                        "descrserv_tmp varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL , " & _
                        "itempl_tmp varchar(50) COLLATE database_default NOT NULL, " & _
                        "itemcont_tmp Smallint NULL, " & _
                        "contrato_tmp Int NOT NULL, " & _
                        "produto_tmp Int NOT NULL, " & _
                        "mes_tmp datetime NULL, " & _
                        "valor_tmp numeric(18, 6) NOT NULL, " & _
                        "saldo_tmp numeric(18, 6) NOT NULL, " & _
                        "numchaveadsi_tmp varchar(800) COLLATE database_default NULL,  " & _
                        "id_tmp int IDENTITY (1, 1) NOT NULL)")

            Cnuau.Execute(Sql_Comm.ToString)
            Sql_Comm.Clear()
            objAdContSiTemp = objAdContSi.ConsultarAdContSi(empresa, obra, contrato, numAdiantamento)
            sqlInsertSi = " INSERT INTO #siadiant " & _
                                           "(insproc_tmp, " & _
                                           "ins_tmp, " & _
                                           "descrins_tmp, " & _
                                           "unid_tmp, " & _
                                           "serv_tmp, " & _
                                           "descrserv_tmp, " & _
                                           "itempl_tmp, " & _
                                           "itemcont_tmp, " & _
                                           "contrato_tmp, " & _
                                           "produto_tmp, " & _
                                           "mes_tmp, " & _
                                           "valor_tmp, " & _
                                           "saldo_tmp, " & _
                                           "numchaveadsi_tmp) "

            sqlInsertSiproc = "INSERT INTO #siprocesso " & _
                                "(insproc_tmp, " & _
                                "ins_tmp, " & _
                                "serv_tmp, " & _
                                "itempl_tmp, " & _
                                "contrato_tmp, " & _
                                "produto_tmp, " & _
                                "mes_tmp, " & _
                                "valabater_tmp, " & _
                                "idsiad_tmp)"
            ' formato is the numeric format string built for 2 decimal places; every Format call
            ' below rounds a share with it before the share is compared or stored.
            formato = util.FormatarCasasDecQuantidade(2)
            ' The loop ends at EOF, or early on the last row if balancing leaves that row with
            ' nothing positive.
            Do While Not objAdContSiTemp.DefaultView.EOF
                continuarLoop += 1
                ' The input record looked up by the planning input code supplies the description
                ' and unit written to #siadiant.
                objInsumos = p.ConsultarInsumosPorChave(empresa, obra, objAdContSiTemp.InsumoPL_AdSi)
                'Primeiro select
                Sql_Comm.AppendLine(String.Format("SELECT Total_AdCont
                                 FROM AdiantamentoContrato
                                 WHERE Empresa_AdCont = {0}
                                 AND Obra_AdCont = '{1}'
                                 AND NumProc_AdCont = {2}
                                 AND Contrato_AdCont = {3}
                                 AND Num_AdCont = {4}", empresa, Replace(obra, "'", "''"), objAdContSiTemp.NumProc_AdSi, contrato, numAdiantamento))
                ' Total_AdCont of the advance for this row's process is the divisor of the
                ' proportional share; when no matching row exists resultado stays 0.
                rs2 = sc.LoadSqlRecordset(Sql_Comm.ToString)
                Sql_Comm.Clear()
                resultado = 0
                If Not rs2.EOF Then
                    resultado = Dbl(rs2.Fields("Total_AdCont").Value)
                End If

                ' Adds this row's rounding residue, rounded share minus unrounded share, computed
                ' in Decimal. Example with two places: a raw share of 10.004 rounds to 10.00 and
                ' adds -0.004.
                totAcumuladoAdSi = CDbl(Dec(totAcumuladoAdSi) + (Dec(Format(Dbl(objAdContSiTemp.Preco_AdSi / resultado * valorAdiant), formato)) - Dec(Dbl(objAdContSiTemp.Preco_AdSi / resultado * valorAdiant))))
                ' resultado now holds the rounded share, converted back to Double from the
                ' formatted text.
                resultado = Format(Dbl(objAdContSiTemp.Preco_AdSi / resultado * valorAdiant), formato)
                ' Once the residue reaches a cent in either direction, its rounded value is moved
                ' out of the accumulator and into this row's share, but only if the share stays
                ' positive. Example: three rows of raw 10.004 leave a residue of -0.012 at the
                ' third row. That share becomes 10.00 - (-0.01) = 10.01 and the residue drops to
                ' -0.002.
                If Math.Abs(totAcumuladoAdSi) >= 0.01 Then
                    If Dec(resultado) - Dec(Format(totAcumuladoAdSi, formato)) > 0 Then
                        resultado = CDbl(Dec(resultado) - Dec(Format(totAcumuladoAdSi, formato)))
                        totAcumuladoAdSi = CDbl(Dec(totAcumuladoAdSi) - Dec(Format(totAcumuladoAdSi, formato)))
                    End If
                End If


                '***********************************************
                totalAdiant += resultado
                '***********************************************

                If objAdContSiTemp.RowCount = continuarLoop Then
                    ' On the last row any remaining gap between the summed shares and valorAdiant
                    ' is added to this row's share. Example: valorAdiant 100.00 against a total of
                    ' 99.99 adds 0.01 here; totalAdiant itself is not updated again.
                    If Dec(totalAdiant) <> Dec(valorAdiant) Then
                        resultado += Format(valorAdiant - totalAdiant, formato)
                        ' If the gap makes the last share zero or negative, the loop stops before
                        ' the inserts, so that row is left out of both temp tables.
                        If Dec(resultado) <= 0 Then
                            Exit Do
                        End If
                    End If
                End If
                'SELECT da descrição do serviço
                Sql_Comm.AppendLine(String.Format("SELECT Descr_plt
                                 FROM Plantotal
                                 WHERE Empresa_plt = {0}
                                 AND Obra_plt = '{1}'
                                 AND Prod_plt = {2}
                                 AND Contrato_plt = {3}
                                 AND Item_plt = '{4}'
                                 And Serv_plt = '{5}'", empresa, Replace(obra, "'", "''"), objAdContSiTemp.Prod_AdSi, objAdContSiTemp.Contrato_AdSi, Replace(objAdContSiTemp.Item_AdSi, "'", "''"), Replace(objAdContSiTemp.Comp_AdSi, "'", "''")))


                ' The service description from Plantotal, matched on this row's product, contract,
                ' item and service, is what goes into descrserv_tmp.
                rs2 = sc.LoadSqlRecordset(Sql_Comm.ToString)
                Sql_Comm.Clear()
                descricServ = rs2.Fields("Descr_plt").Value
                'Inserts das tabelas temporárias
                Sql = sqlInsertSi & _
                    " VALUES('" & Replace(objAdContSiTemp.InsumoProc_AdSi, "'", "''") & _
                    "', '" & Replace(objAdContSiTemp.InsumoPL_AdSi, "'", "''") & _
                    "', '" & Replace(objInsumos.Descr_ins, "'", "''") & _
                    "', '" & Replace(objInsumos.Unid_ins, "'", "''") & _
                    "', '" & Replace(objAdContSiTemp.Comp_AdSi, "'", "''") & _
                    "', '" & Replace(descricServ, "'", "''") & _
                    "', '" & Replace(objAdContSiTemp.Item_AdSi, "'", "''") & _
                    "', '" & objAdContSiTemp.ItemCont_AdSi & _
                    "', " & objAdContSiTemp.Contrato_AdSi & _
                    ", " & objAdContSiTemp.Prod_AdSi & _
                    ", " & FormatarDataBD(objAdContSiTemp.PLMes_AdSi, False) & _
                    ", " & Str(resultado) & _
                    ", " & Str(objAdContSiTemp.Preco_AdSi) & _
                    ", '" & objAdContSiTemp.Num_AdSi & "')"
                ' Text values are embedded with single quotes doubled. Str writes numbers with a
                ' period as decimal separator regardless of the current culture.
                sc.ExecuteSql(Sql)


                ' MAX(id_tmp) is read right after the insert as the identity of the row just
                ' added, and it becomes idsiad_tmp in the matching #siprocesso row.
                Sql = "SELECT MAX(id_tmp) AS NumAdSiTemp FROM #siadiant"
                rsTemp = sc.LoadSqlRecordset(Sql)
                Sql = ""
                ' The process item code may be an input or a composition, so both catalogs are
                ' searched through a UNION. descricItem is then the code, a space and its
                ' description.
                Sql_Comm.AppendLine(String.Format("SELECT * FROM 
                                    (SELECT Cod_ins As CodItem,Descr_ins As DescItem FROM InsumosGeral 
                                        UNION  
                                     SELECT Cod_comp As CodItem,Descr_comp As DescItem FROM Composicoes) As InfoItem
					             WHERE InfoItem.CodItem = '{0}'", Replace(objAdContSiTemp.InsumoProc_AdSi, "'", "''")))
                rs2 = sc.LoadSqlRecordset(Sql_Comm.ToString)
                Sql_Comm.Clear()
                descricItem = (objAdContSiTemp.InsumoProc_AdSi & " ") & rs2.Fields("DescItem").Value
                ' The #siprocesso row repeats the key values and carries the same share as
                ' valabater_tmp.
                Sql = sqlInsertSiproc & _
                    " VALUES('" & Replace(descricItem, "'", "''") & _
                    "', '" & Replace(objAdContSiTemp.InsumoPL_AdSi, "'", "''") & _
                    "', '" & Replace(objAdContSiTemp.Comp_AdSi, "'", "''") & _
                    "', '" & Replace(objAdContSiTemp.Item_AdSi, "'", "''") & _
                    "', " & objAdContSiTemp.Contrato_AdSi & _
                    ", " & objAdContSiTemp.Prod_AdSi & _
                    ", " & FormatarDataBD(objAdContSiTemp.PLMes_AdSi, False) & _
                    ", " & Str(resultado) & _
                    ", '" & rsTemp.Fields("NumAdSiTemp").Value & _
                    "')"

                sc.ExecuteSql(Sql)

                objAdContSiTemp.MoveNext()
            Loop
        Catch ex As Exception
            ' Throw without an argument rethrows the caught exception with its original stack
            ' trace; the Try adds no handling of its own.
            Throw
        End Try

    End Sub

    'Criado em 22/10/19
    Public Function MontarConsultaItemProcSiPorChave(ByVal empresa As Short,
                                      ByVal obra As String,
                                      ByVal numProc As Integer,
                                      ByVal insumoProc As String,
                                      ByVal item As String,
                                      ByVal produto As String,
                                      ByVal contrato As Integer,
                                      ByVal servico As String,
                                      ByVal insumoPl As String) As String


        ' Only builds and returns SQL text; the caller runs it. The query selects the ItemProcSI
        ' row matching the full key, joined to the contract advance of the same company, job and
        ' process, and computes Total = Porc_Itsi x net process value x Valor_AdCont / 100. Net
        ' value is the sum of ValorParc + AcrescParc - descParc over the process's Parc_Proc
        ' installments, plus the same net sum for each process linked through ProcVinc (0 when
        ' none). Example: installments netting 1000, one linked process netting 200 and
        ' Valor_AdCont 10 give 120 x Porc_Itsi. Rows with preco_itsi of zero or less are filtered
        ' out.
        Dim sql As String
        Dim Sql_Comm As New System.Text.StringBuilder

        Try

            Sql_Comm.AppendLine(String.Format(" SELECT * FROM (
	                                       SELECT InsumoProc_itsi
		                                       ,Item_itsi
		                                       ,Prod_itsi
		                                       ,Contrato_itsi
		                                       ,Comp_itsi
		                                       ,InsumoPL_itsi
		                                       ,PLMes_itsi
		                                       ,Preco_itsi
                                             ,ips.Porc_Itsi * (
		                                                         (
			                                                         SELECT SUM(ValorParc_Proc + AcrescParc_Proc - descParc_Proc) + COALESCE((
						                                                         SELECT SUM(TotalVinc) AS SumTotalVinc
						                                                         FROM (
							                                                         SELECT (
									                                                         SELECT SUM(ValorParc_Proc + AcrescParc_Proc - descParc_Proc)
									                                                         FROM Parc_Proc
									                                                         WHERE Empresa_proc = Empresa_PrVinc
										                                                         AND Obra_Proc = Obra_PrVinc
										                                                         AND Num_Proc = NumProcVinc_PrVinc
									                                                         ) AS TotalVinc
							                                                         FROM ProcVinc 
							                                                         WHERE Empresa_PrVinc = Empresa_proc
								                                                         AND Obra_PrVinc = Obra_Proc
								                                                         AND NumProc_PrVinc = Num_Proc
							                                                         GROUP BY Empresa_PrVinc
								                                                         ,Obra_PrVinc
								                                                         ,NumProc_PrVinc
								                                                         ,NumProcVinc_PrVinc
							                                                         ) TabSumTotalVinc
						                                                         ), 0) AS TotalLiquido
			                                                         FROM Parc_Proc 
			                                                         WHERE Empresa_proc = ips.Empresa_itsi
				                                                         AND Obra_Proc = ips.Obra_itsi
				                                                         AND Num_Proc = ips.NumProc_itsi
			                                                         GROUP BY Empresa_proc
				                                                         ,Obra_Proc
				                                                         ,Num_Proc
			                                                         ) * (Valor_AdCont / 100)
		                                                         ) AS Total
	                                       FROM ItemProcSI ips 
		                                      	   INNER JOIN AdiantamentoContrato
                                                   ON ips.Empresa_itsi = AdiantamentoContrato.Empresa_AdCont
	                                                   AND ips.NumProc_itsi = AdiantamentoContrato.NumProc_AdCont
	                                                   AND ips.Obra_itsi = AdiantamentoContrato.Obra_AdCont
			                                       WHERE Empresa_itsi = {0}
		                                       AND Obra_itsi = '{1}'
		                                       AND NumProc_itsi = {2}
		                                       AND InsumoProc_itsi = '{3}'
		                                       AND Item_itsi = '{4}'
		                                       AND Prod_itsi = '{5}'
		                                       AND Contrato_itsi = {6}
		                                       AND Comp_itsi = '{7}'
		                                       AND InsumoPL_itsi = '{8}'
	                                       ) tab
                                       WHERE preco_itsi > 0 ", empresa, Replace(obra, "'", "''"), numProc, Replace(insumoProc, "'", "''"), Replace(item, "'", "''"), Replace(produto, "'", "''"), contrato, Replace(servico, "'", "''"), Replace(insumoPl, "'", "''")))
            sql = Sql_Comm.ToString
        Catch ex As Exception
            Throw
        End Try

        Return sql
    End Function

    ''' <summary>
    ''' Returns Sucesso True when the process may be saved. If no process of the parent-child family
    ''' has an advance linked to a measurement, the answer is True. If links reach more than one
    ''' distinct measurement, the answer is False with a message. If links reach exactly one
    ''' measurement, the process is refused when it has an addition. Otherwise its links are
    ''' snapshotted and removed, and True is returned.
    ''' </summary>
    Public Function ValidarProcessoNoContrato(ByVal empresa As Short, ByVal obra As String, numProc As Integer) As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        Dim processos As String
        Dim objSiAprov As GerSiAprov = New GerSiAprov()
        Dim bsProcessoPagamento As GerProcessoPagamento = New GerProcessoPagamento()

        Try

            resultado.Sucesso = True

            ' BuscarProcessoPaiEFilhos returns the parent and child process numbers as
            ' comma-separated text. Splitting and rejoining on commas keeps that form, ready to be
            ' placed inside the IN (...) lists of the queries below.
            processos = String.Join(",", objSiAprov.BuscarProcessoPaiEFilhos(empresa, obra, numProc).Split(","))
            ' In the two helper results Sucesso means the checked condition holds (linked, or
            ' linked to several measurements), not that an operation succeeded.
            resultado = VerificarSeProcessoEstaVinculadoEmMedicao(empresa, obra, processos)

            If resultado.Sucesso Then

                'Se não estiver vinculado a mais de uma medição..
                resultado = ProcessoVinculadoEmMultiplasMedicoes(empresa, obra, processos)

                If Not resultado.Sucesso Then

                    'Sendo que esteja vinculado somente a uma medição o processo pode ser alterado/salvo normalmente
                    'desde que o mesmo não seja um processo de acréscimo de uma medição.
                    If bsProcessoPagamento.ConsultarAcrescimoPorProcesso(empresa, obra, processos) > 0 Then
                        ' The returned result carries the refusal message, while Sucesso keeps
                        ' whatever the multiple-measurement check left, since it is not set on
                        ' this path.
                        resultado.Mensagem = "O processo não pode ser alterado, pois está vinculado à medição e possui acréscimo."
                        Return resultado
                    End If

                    'Inclusão dos processos em uma tabela temporária para uso posterior.
                    CriarTabTempFatDiretoMedicao(empresa, obra, processos, numProc)

                    ' Sucesso is forced to True after the links are removed, replacing the
                    ' non-True value left by the multiple-measurement check.
                    resultado.Sucesso = True
                Else
                    'Se estiver vinculado à múltiplas medições não é possível associar/alterar novamente o processo, isso porque
                    'a alteração pode acarretar em confusão entre as medições, acréscimos e demais situações. 
                    resultado.Sucesso = False
                    resultado.Mensagem = String.Format("O processo {0} encontra-se vinculado a mais de uma medição. Dessa forma, não é permitida qualquer alteração na nota fiscal, incluindo valores ou impostos.", numProc)
                End If
            Else
                'Caso o processo não esteja vinculado, então o mesmo pode ser vinculado/salvo normalmente, mesmo se a contingência existir.
                resultado.Sucesso = True
            End If


            Return resultado

        Catch ex As Exception
            Throw

        End Try
    End Function

    '#8901 Verifica se o processo está vinculado a mais de uma medição, dessa forma não pode ser novamente
    'vinculado a uma nota de E/S.
    Private Function ProcessoVinculadoEmMultiplasMedicoes(ByVal empresa As Short,
                                                          ByVal obra As String,
                                                          ByVal processos As String) As ResultadoExecucao
        ' Counts the distinct measurement codes in VincAdiantMedicao reached through advances of
        ' the given company, job and process list. Sucesso becomes True only when more than one is
        ' found. processos is placed as-is inside IN (...), so it must already be a
        ' comma-separated list of numbers.
        Dim resultado As New ResultadoExecucao()
        Dim sc As New SqlClientEntity
        Dim sbCommand As New System.Text.StringBuilder
        Dim rs As New UAUADODB.Recordset
        Dim qtdeMedicoes As Double
        Try

            sbCommand.AppendLine(String.Format(" SELECT COUNT(DISTINCT VincAdiantMedicao.CodMed_AdMed) AS QtdeMedicoes
                           FROM VincAdiantMedicao
                               INNER JOIN AdiantamentoContrato Ad
		                           ON Ad.Empresa_AdCont = Empresa_AdMed
			                           AND Ad.Contrato_AdCont = Contrato_AdMed
			                           AND Ad.Num_AdCont = NumAdiant_AdMed
                          WHERE Ad.Empresa_AdCont = {0}
                            AND Ad.Obra_AdCont = '{1}'
                            AND Ad.NumProc_AdCont  IN ({2}) ", empresa, Replace(obra, "'", "''"), processos))

            rs = sc.LoadSqlRecordset(sbCommand.ToString)
            If Not rs.EOF Then
                qtdeMedicoes = Dbl(rs.Fields("QtdeMedicoes").Value)
                ' Example: links to measurements 5, 5 and 7 count as 2 distinct, so Sucesso is
                ' True; links only to measurement 5 count as 1 and leave it unset.
                If qtdeMedicoes > 1 Then
                    resultado.Sucesso = True
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    'Verifica se o processo está vinculado a alguma medição.
    Private Function VerificarSeProcessoEstaVinculadoEmMedicao(ByVal empresa As Short,
                                                               ByVal obra As String,
                                                               ByVal processos As String) As ResultadoExecucao
        ' Counts every link row between VincAdiantMedicao and advances of the given company, job
        ' and processes. Sucesso is set False first and becomes True for any nonzero count, so the
        ' caller reads it as "is linked".
        Dim resultado As New ResultadoExecucao()
        Dim sc As New SqlClientEntity
        Dim sbCommand As New System.Text.StringBuilder
        Dim rs As New UAUADODB.Recordset
        Dim qtdeVinculos As Double
        Try
            resultado.Sucesso = False

            sbCommand.AppendLine(String.Format("SELECT Count(*) As Quantidade FROM VincAdiantMedicao
	                     INNER JOIN AdiantamentoContrato
			                     ON VincAdiantMedicao.Empresa_AdMed = AdiantamentoContrato.Empresa_AdCont
				                     AND VincAdiantMedicao.Contrato_AdMed = AdiantamentoContrato.Contrato_AdCont
				                     AND VincAdiantMedicao.NumAdiant_AdMed = AdiantamentoContrato.Num_AdCont
                        WHERE Empresa_AdMed = {0}
	                        AND Obra_AdCont = '{1}'
	                        AND NumProc_AdCont IN ({2}) ", empresa, Replace(obra, "'", "''"), processos))

            rs = sc.LoadSqlRecordset(sbCommand.ToString)
            If Not rs.EOF Then
                qtdeVinculos = Dbl(rs.Fields("Quantidade").Value)
                If qtdeVinculos <> 0 Then
                    resultado.Sucesso = True
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    '#8901 Cria uma tabela temporária para armazenar as mediçoes do processo pai e filho antes de apagá-las.
    Private Sub CriarTabTempFatDiretoMedicao(ByVal empresa As Short,
                                             ByVal obra As String,
                                             ByVal processos As String,
                                             ByVal numProcPai As Integer)

        ' Queues four statements on one ComandosSQLNoQuery. The first two copy the matching
        ' VincAdiantMedicao and AdContSiMed rows into #VincAdiantMedicaoTemp and #AdContSiMedTemp,
        ' each with numProcPai added as ProcessoPai. The last two delete from the real tables the
        ' rows that join to those copies on company, contract, advance number and measurement
        ' code. The copies must come before the deletes, because the deletes find their rows
        ' through them. The temp tables keep the removed links for later statements in the same
        ' session.
        Dim cmd As New ComandosSQLNoQuery
        Dim sc As New SqlClientEntity

        Try

            'Criando a tabelas temporária para guardar os vínculos com
            'adiantamento do processo pai.
            cmd.AdicionarComando(String.Format(" IF OBJECT_ID('TempDB..#VincAdiantMedicaoTemp') IS NOT NULL 
                                       DROP TABLE #VincAdiantMedicaoTemp;
                                   SELECT VincAdiantMedicao.* ,  {0} As ProcessoPai
                                     INTO #VincAdiantMedicaoTemp
                                     FROM VincAdiantMedicao
                                    INNER JOIN AdiantamentoContrato Ad
		                                ON Ad.Empresa_AdCont = VincAdiantMedicao.Empresa_AdMed
			                               AND Ad.Contrato_AdCont = VincAdiantMedicao.Contrato_AdMed
			                               AND Ad.Num_AdCont = VincAdiantMedicao.NumAdiant_AdMed
	                                WHERE VincAdiantMedicao.Empresa_AdMed = {1}
		                                AND Ad.Obra_AdCont = '{2}'
		                                AND Ad.NumProc_AdCont IN ({3}) ", numProcPai, empresa, Replace(obra, "'", "''"), processos))

            ' AdContSiMed rows are filtered by company and job on their own columns and by process
            ' through the joined advance.
            cmd.AdicionarComando(String.Format(" IF OBJECT_ID('TempDB..#AdContSiMedTemp') IS NOT NULL 
                                       DROP TABLE #AdContSiMedTemp;
                                   SELECT AdMed.* , {0} As ProcessoPai
                                     INTO #AdContSiMedTemp
                                     FROM AdContSiMed AdMed
                                    INNER JOIN AdiantamentoContrato Ad
		                                ON Ad.Empresa_AdCont = AdMed.Empresa_AdSiMed
			                               AND Ad.Contrato_AdCont = AdMed.Contrato_AdSiMed
			                               AND Ad.Num_AdCont = AdMed.NumAdiantVinc_AdSiMed
	                                WHERE AdMed.Empresa_AdSiMed = {1}
		                                AND AdMed.Obra_AdSiMed = '{2}'
		                                AND Ad.NumProc_AdCont IN ({3})", numProcPai, empresa, Replace(obra, "'", "''"), processos))

            'Removendo os vínculos, a contingência não pode ficar presa a uma medição de exportação
            '03-04-18
            cmd.AdicionarComando(" DELETE AdContSiMed
                                     FROM AdContSiMed
                                    INNER JOIN #AdContSiMedTemp Temp
                                       ON Temp.Empresa_AdSiMed = AdContSiMed.Empresa_AdSiMed
                                      AND Temp.Contrato_AdSiMed = AdContSiMed.Contrato_AdSiMed
                                      AND Temp.NumAdiantVinc_AdSiMed = AdContSiMed.NumAdiantVinc_AdSiMed
                                      AND Temp.CodMed_AdSiMed = AdContSiMed.CodMed_AdSiMed")

            ' Like the previous delete, this one removes only rows whose full key matches a
            ' snapshot row, so links of other processes stay untouched.
            cmd.AdicionarComando(" DELETE VincAdiantMedicao
                                     FROM VincAdiantMedicao
                                    INNER JOIN #VincAdiantMedicaoTemp Temp
                                       ON Temp.Empresa_AdMed = VincAdiantMedicao.Empresa_AdMed
                                      AND Temp.Contrato_AdMed = VincAdiantMedicao.Contrato_AdMed
                                      AND Temp.NumAdiant_AdMed = VincAdiantMedicao.NumAdiant_AdMed
                                      AND Temp.CodMed_AdMed = VincAdiantMedicao.CodMed_AdMed")

            cmd.ExecutarComandos("Removendo vínculo do processo na medição...")

        Catch ex As Exception
            Throw

        End Try
    End Sub
End Class
