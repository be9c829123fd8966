' Builds and runs SQL over the payment-process tables. Its main job is to reconcile what a process
' pays out with what it books as cost, and it also reads process, bank-account and zero-value
' data. Each method writes its SQL as text, doubling single quotes in the work-site code and
' putting numeric keys in directly. The text then goes to a SqlClientEntity or to a repository
' object whose loadDefaultView fills it. The reconciliation query is only returned as text for a
' caller to run, while the other methods execute their SQL and return a recordset, repository,
' number or flag. Nothing is shared between calls; each method creates its own entity or
' repository.
Imports System.Text
Imports Talledex.UAU.DAL.Enumeration
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Retorna SQL da consulta de processo que possuem diferença entre o total do desembolso par os montantes apropriados por data de pagamento
    ''' </summary>
    ''' <returns>String com diversos SELECTs de processos com diferença</returns>
    Public Function RetornarConsultaProcessosComDiferencaDeCustoXDesembolsoDataPgto() As String
        ' The query compares each process's net disbursement per month label with its ItemProcSi
        ' cost for that month. Cost is quantity × price − discount − excluded installment +
        ' addition, grouped by PLMes_itsi and matched on the same month label. Any nonzero
        ' difference lists the process, once, thanks to the outer GROUP BY. Example: installments
        ' of 1000 + 50 − 20 = 1030 against a cost of 1000 differ by 30, so the process is listed.
        ' A month with disbursement but no cost counts its cost as 0. A month with cost but no
        ' disbursement is never checked, because the rows come from the disbursement side.
        Try
            ' PROCESSOS keeps processes with ApropDataPgto_procpar = 1 whose vwDadosProc type is
            ' neither 3 nor 4. Four UNION ALL branches then gather disbursement for each one.
            ' These are its installments not in status 2, its ContasPagas rows by emission date,
            ' and the same two sources for processes linked to it in ProcVinc (type 4 excluded),
            ' credited to the main process number. Months become the label '01/' + month + '/' +
            ' year with no zero padding, so a payment on the 15th of March gets '01/3/' plus the
            ' year. ValorBruto adds back normal discounts (Tipo 1, Modo 0) but takes no part in
            ' the final filter.
            Return $"SELECT Empresa_proc, Obra_proc, Num_proc  FROM (
	                    SELECT Empresa_Proc, Obra_Proc, Num_Proc, Desembolso.DtPagParc_Proc mes, ISNULL(Custo.TotalSiPorMes, 0) valorCusto, Desembolso.Valor valorDesembolso, ValorBruto AS valorDesembolsoBruto
						                    FROM (SELECT PROCESSOS.Empresa_Proc, PROCESSOS.Obra_Proc, Desembolso.Num_Proc, DtPagParc_Proc, ISNULL(SUM(Valor), 0) Valor, ISNULL(SUM(ValorBruto),0) AS ValorBruto 
								                    FROM (SELECT Empresa_ProcPar Empresa_proc, Obra_ProcPar Obra_proc, NumProc_ProcPar Num_proc
										                    FROM DadosProcParam dpp 
                                                            INNER JOIN vwDadosProc vdp 
										                    ON vdp.Empresa_dproc = dpp.Empresa_ProcPar 
										                    AND vdp.Obra_dproc = dpp.Obra_ProcPar 
										                    AND vdp.NumProc_dproc = dpp.NumProc_ProcPar
										                    AND vdp.TipoProc_dproc NOT IN (3, 4)
										                    WHERE ApropDataPgto_procpar = 1 
									                    ) PROCESSOS
								                    CROSS APPLY
								                    (SELECT Parc_Proc.Num_Proc,
											                    '01/' + CAST(MONTH(Parc_Proc.DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(Parc_Proc.DtPagParc_Proc) AS VARCHAR) DtPagParc_Proc, 
											                    ISNULL(SUM(ValorParc_Proc + AcrescParc_proc - DescParc_proc), 0) AS Valor, ISNULL(SUM(ValorParc_Proc - DescParc_proc + isnull(DescNormal,0)), 0) AS ValorBruto
										                    FROM Parc_Proc WITH(NOLOCK)
										                    OUTER APPLY(SELECT SUM(adp.Valor_acd) DescNormal 
			  	 									                      FROM AcrescDesc_Proc AS adp WITH(NOLOCK)
												                     WHERE adp.Empresa_acd = Empresa_proc
												                       AND adp.Obra_acd = Obra_Proc
												                       AND adp.NumProc_acd = Num_Proc
												                       AND adp.NumParc_acd = NumParc_Proc
												                       AND adp.Tipo_acd = 1
												                       AND adp.Modo_acd = 0) AS DescN
										                    WHERE Empresa_proc = PROCESSOS.empresa_proc
				 						                    AND Obra_Proc = PROCESSOS.obra_proc
										                    AND Num_Proc = PROCESSOS.num_proc
										                    AND StatusParc_proc <> 2
										                    GROUP BY Num_Proc, DtPagParc_Proc
										                    UNION ALL
										                    SELECT ContasPagas.NumProc_Pag, 
											                    '01/' + CAST(MONTH(DataEmissao_Pag) AS VARCHAR) + '/' +  CAST(YEAR(DataEmissao_Pag) AS VARCHAR) DtPagParc_Proc, ISNULL(SUM(ValorProc_Pag), 0) AS Valor,
										                       ISNULL(SUM(ValorProc_Pag - AcrescParc_Pag + ISNULL(DescNormal,0)), 0) AS ValorBruto
										                    FROM ContasPagas WITH(NOLOCK)
									                       OUTER APPLY(SELECT SUM(adp.Valor_acd) DescNormal 
			  	 									                      FROM AcrescDesc_Proc AS adp WITH(NOLOCK)
												                     WHERE adp.Empresa_acd = Empresa_pag
												                       AND adp.Obra_acd = ObraProc_Pag
												                       AND adp.NumProc_acd = NumProc_Pag
												                       AND adp.NumParc_acd = NumParc_Pag
												                       AND adp.Tipo_acd = 1
												                       AND adp.Modo_acd = 0) AS DescN
										                    WHERE Empresa_pag = PROCESSOS.empresa_proc
										                    AND ObraProc_pag = PROCESSOS.obra_proc
										                    AND NumProc_pag = PROCESSOS.num_proc
										                    GROUP BY NumProc_Pag, DataEmissao_Pag
										                    UNION ALL
										                    SELECT PROCESSOS.num_proc Num_Proc, 
											                    '01/' + CAST(MONTH(Parc_Proc.DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(Parc_Proc.DtPagParc_Proc) AS VARCHAR) DtPagParc_Proc,
											                    ISNULL(SUM(ValorParc_Proc + AcrescParc_proc - DescParc_proc), 0) AS Valor, ISNULL(SUM(ValorParc_Proc - DescParc_proc + isnull(DescNormal,0)), 0) AS ValorBruto
										                    FROM Parc_Proc WITH(NOLOCK)
									                       INNER JOIN Dados_Proc AS dp WITH(NOLOCK)
										                      ON dp.Empresa_proc = Parc_Proc.Empresa_proc
										                     AND dp.Obra_Proc = Parc_Proc.Obra_Proc
										                     AND dp.Num_Proc = Parc_Proc.Num_Proc
										                    OUTER APPLY(SELECT SUM(adp.Valor_acd) DescNormal 
			  	 									                      FROM AcrescDesc_Proc AS adp WITH(NOLOCK)
												                     WHERE adp.Empresa_acd = Parc_Proc.Empresa_proc
												                       AND adp.Obra_acd = Parc_Proc.Obra_Proc
												                       AND adp.NumProc_acd = Parc_Proc.Num_Proc
												                       AND adp.NumParc_acd = Parc_Proc.NumParc_Proc
												                       AND adp.Tipo_acd = 1
												                       AND adp.Modo_acd = 0) AS DescN
										                    WHERE Parc_Proc.Empresa_proc = PROCESSOS.empresa_proc
										                    AND Parc_Proc.Obra_Proc = PROCESSOS.obra_proc
										                    AND dp.TipoDoc_Proc <> 4
										                    AND Parc_Proc.Num_Proc IN (SELECT NumProcVinc_PrVinc 
															                    FROM ProcVinc  WITH(NOLOCK)
															                    WHERE ProcVinc.Empresa_PrVinc = PROCESSOS.empresa_proc
															                    AND ProcVinc.Obra_PrVinc = PROCESSOS.obra_proc
															                    AND ProcVinc.NumProc_PrVinc = PROCESSOS.num_proc)
										                    AND StatusParc_proc <> 2
										                    GROUP BY DtPagParc_Proc
										                    UNION ALL 
										                    SELECT PROCESSOS.num_proc Num_Proc, 
											                    '01/' + CAST(MONTH(DataEmissao_Pag) AS VARCHAR) + '/' +  CAST(YEAR(DataEmissao_Pag) AS VARCHAR) DtPagParc_Proc, ISNULL(SUM(ValorProc_Pag), 0) AS Valor,
											                     ISNULL(SUM(ValorProc_Pag - AcrescParc_Pag + ISNULL(DescNormal,0)), 0) AS ValorBruto
										                    FROM ContasPagas WITH(NOLOCK)
										                     OUTER APPLY(SELECT SUM(adp.Valor_acd) DescNormal 
			  	 									                      FROM AcrescDesc_Proc AS adp WITH(NOLOCK)
												                     WHERE adp.Empresa_acd = Empresa_pag
												                       AND adp.Obra_acd = ObraProc_Pag
												                       AND adp.NumProc_acd = NumProc_Pag
												                       AND adp.NumParc_acd = NumParc_Pag
												                       AND adp.Tipo_acd = 1
												                       AND adp.Modo_acd = 0) AS DescN
										                    WHERE Empresa_pag = PROCESSOS.empresa_proc
										                    AND ObraProc_pag = PROCESSOS.obra_proc
										                    AND ContasPagas.TipoProc_Pag <> 4
										                    AND NumProc_pag IN (SELECT NumProcVinc_PrVinc 
															                    FROM ProcVinc  WITH(NOLOCK)
															                    WHERE ProcVinc.Empresa_PrVinc = PROCESSOS.empresa_proc
															                    AND ProcVinc.Obra_PrVinc = PROCESSOS.obra_proc
															                    AND ProcVinc.NumProc_PrVinc = PROCESSOS.num_proc)
										                    GROUP BY NumProc_Pag, DataEmissao_Pag) Desembolso GROUP BY Desembolso.Num_Proc, PROCESSOS.Empresa_Proc, PROCESSOS.Obra_Proc, Desembolso.DtPagParc_Proc) Desembolso
						                    OUTER APPLY (SELECT PLMes_itsi, SUM((Qtde_itsi * preco_itsi) - (ValDesconto_itsi + ValParcelaExcluida_itsi) + (ValAcrescimo_itsi)) As TotalSiPorMes
										                    FROM ItemProcSi WITH(NOLOCK)
										                    WHERE ItemprocSi.Empresa_itsi = Desembolso.Empresa_proc
										                    AND ItemProcSi.Obra_itsi  = Desembolso.Obra_proc
										                    AND ItemProcSi.NumProc_itsi = Desembolso.Num_Proc
										                    AND '01/' + CAST(MONTH(PLMes_itsi) AS VARCHAR) + '/' +  CAST(YEAR(PLMes_itsi) AS VARCHAR) = Desembolso.DtPagParc_Proc
										                    GROUP BY PLMes_itsi) Custo 
										                    WHERE ABS(ISNULL(Custo.TotalSiPorMes, 0) - Desembolso.Valor) > 0
                    ) Processos GROUP BY Empresa_proc, Obra_proc, Num_proc  "

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Na barra diferença é para retornar a diferença entre a soma do desembolso para as datas de pagamento em relação ao quanto foi apropriado no desembolso
    ''' </summary>
    Public Function RetornarDiferencaCustoDesembolsoDataPgtoProcesso(
                empresa As Short,
                obra As String,
                processo As Integer) As UAUADODB.Recordset
        Dim sqlConsulta As String
        'Preserva a criação de um recordset vazio para que outros métodos que fazem pós processamento no RecordSet de retorno não recebam um NULL
        Dim rs As New UAUADODB.Recordset
        Dim be As New SqlClientEntity
        Try

            ' WHERE 0 = 1 returns no rows, so this first load gives an empty recordset that still
            ' has the ApropDataPgto_procpar column.
            sqlConsulta = $" SELECT ApropDataPgto_procpar 
                             FROM dadosprocparam WHERE 0 = 1"

            rs = be.LoadSqlRecordset(sqlConsulta)

            ' The empty recordset is replaced only when the process appropriates by payment date;
            ' otherwise callers get the column-only result above.
            If ProcessoApropDataPagamento(empresa, obra, processo) Then
                rs = be.LoadSqlRecordset(RetornarConsultaDesembolsoDataPgtoProcesso(empresa, obra, processo, False))
            End If

            Return rs
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the net value (value + addition − discount) of the process's installments that are not
    ''' in status 2 and whose payment date falls in the month of mesDesembolso. CDate reads the
    ''' string with the current culture. The month bounds from RetornaInicioFimMes are written as
    ''' MM/dd/yyyy, and BETWEEN includes both ends. Example: installments of 500 + 10 − 0 and 300 +
    ''' 0 − 20 give 790. COALESCE returns 0 for a month with no installments.
    ''' </summary>
    Private Function VerificarDesembolsoContasAPagarPorProcesso(
                        empresa As Integer,
                        obra As String,
                        processo As Integer,
                        mesDesembolso As String) As Double
        Dim repParc_Proc As New Parc_Proc
        Try
            Dim sbSql As New StringBuilder
            With sbSql
                .AppendLine("SELECT COALESCE(SUM([ValorParc_Proc] + [AcrescParc_proc] -[DescParc_proc]), 0) AS Valor")
                .AppendLine("FROM Parc_Proc")
                .AppendLine($"WHERE Empresa_proc = {empresa}")
                ' Doubling single quotes keeps a work-site code such as AB'C inside the SQL
                ' literal as 'AB''C'.
                .AppendLine($"AND Obra_Proc = '{Replace(obra, "'", "''")}'")
                .AppendLine($"AND Num_Proc = {processo}")
                .AppendLine($"AND DtPagParc_Proc BETWEEN '{Format(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(mesDesembolso)), "MM/dd/yyyy")}'" & _
                                  $" AND '{Format(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(mesDesembolso)), "MM/dd/yyyy")}'")
                .AppendLine($"AND StatusParc_proc <> 2")
            End With
            repParc_Proc.loadDefaultView(sbSql.ToString)

            ' Valor is the only column of the single row the aggregate always returns, and it is
            ' converted to Double on return.
            Return repParc_Proc.GetColumn("Valor")
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same monthly window as the installment sum, but over ContasPagas by emission date.
    ''' It adds up only ValorProc_Pag, applies no status filter, and yields 0 when nothing was paid
    ''' in the month.
    ''' </summary>
    Private Function VerificarDesembolsoContasPagasPorProcesso(
                        empresa As Integer,
                        obra As String,
                        processo As Integer,
                        mesDesembolso As String) As Double
        Dim repContasPagas As New ContasPagas
        Try
            Dim sbSql As New StringBuilder
            With sbSql
                .AppendLine("SELECT COALESCE(SUM(ValorProc_Pag),0) AS Valor")
                .AppendLine("FROM ContasPagas")
                .AppendLine($"WHERE Empresa_pag = {empresa}")
                .AppendLine($"AND ObraProc_pag = '{Replace(obra, "'", "''")}'")
                .AppendLine($"AND NumProc_pag = {processo}")
                .AppendLine($"AND DataEmissao_Pag BETWEEN '{Format(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(mesDesembolso)), "MM/dd/yyyy")}'" & _
                              $" AND '{Format(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(mesDesembolso)), "MM/dd/yyyy")}'")
            End With
            repContasPagas.loadDefaultView(sbSql.ToString)

            Return repContasPagas.GetColumn("Valor")
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Totals TotalLiq_des from VwDesembolso by DtPgto_des within the same inclusive month bounds;
    ''' the ContasPagas repository serves only to load the query and read its Valor column.
    ''' </summary>
    Private Function RetornarDesembolsoPorProcesso(
                        empresa As Integer,
                        obra As String,
                        processo As Integer,
                        mesDesembolso As String) As Double
        Dim repContasPagas As New ContasPagas
        Try
            Dim sbSql As New StringBuilder
            With sbSql
                .AppendLine("SELECT ISNULL(SUM(TotalLiq_des), 0) AS Valor")
                .AppendLine("  FROM VwDesembolso")
                .AppendLine($"WHERE Empresa_des = {empresa}")
                .AppendLine($"  And Obra_des = '{Replace(obra, "'", "''")}'")
                .AppendLine($"  AND NumProc_des = {processo}")
                .AppendLine($"  AND DtPgto_des BETWEEN '{Format(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(mesDesembolso)), "MM/dd/yyyy")}'" & _
                              $" AND '{Format(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(mesDesembolso)), "MM/dd/yyyy")}'")
            End With
            repContasPagas.loadDefaultView(sbSql.ToString)

            Return repContasPagas.GetColumn("Valor")
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The third argument is matched against the invoice number NumNfe_Proc, not the process
    ''' number. The result therefore lists every process of the company and work site that carries
    ''' that invoice, leaving out type 3. Grouping by Num_Proc gives one row per process, even
    ''' though Num_Proc itself is not among the selected columns.
    ''' </summary>
    Public Function ConsultarVwDadosProc(
                      empresa As Short,
                      obra As String,
                      numprocesso As Integer) As Repositorio.Dados_Proc
        Dim sql As String
        Dim rep As New Repositorio.Dados_Proc
        Try
            sql = String.Format(" SELECT np.Empresa_proc, np.Obra_proc, vdp.TipoProc_dproc, np.NumNfe_Proc
                    FROM Notfisc_Proc AS np
                    INNER JOIN vwDadosProc AS vdp
                    ON np.Empresa_proc = vdp.Empresa_dproc
                    AND np.Num_Proc = vdp.NumProc_dproc
                    AND np.Obra_Proc = vdp.Obra_dproc
                    WHERE vdp.Empresa_dproc = {0} 
                    AND vdp.Obra_dproc = '{1}'
                    AND np.NumNfe_Proc = {2}
                    AND vdp.TipoProc_dproc <> 3
                    GROUP BY np.Empresa_proc, np.Obra_Proc, np.Num_Proc, Vdp.TipoProc_dproc, np.NumNfe_Proc", empresa, Replace(obra, "'", "''"), numprocesso)
            rep.loadDefaultView(sql.ToString())
            Return rep
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna o processo principal do processo passado no parâmetro
    ''' </summary>
    ''' <param name="empresa">COdigo da empresa do processo</param>
    ''' <param name="obra">codigo da obra do processo</param>
    ''' <param name="numprocesso">Numero do processo </param>
    Public Function ConsultarVwDadosProcPorProcesso(
                      empresa As Short,
                      obra As String,
                      numprocesso As Integer) As Repositorio.Dados_Proc
        Dim sql As String
        Dim rep As New Repositorio.Dados_Proc
        Try
            ' Reads every vwDadosProc column for exactly this company, work site and process key;
            ' no other process is looked up.
            sql = String.Format(" SELECT *
                    FROM vwDadosProc
                    WHERE Empresa_dproc = {0} 
                    AND Obra_dproc = '{1}'
                    AND NumProc_dproc = {2}", empresa, Replace(obra, "'", "''"), numprocesso)
            rep.loadDefaultView(sql.ToString())
            Return rep
        Catch
            Throw
        End Try
    End Function

    Public Function ConsultarBancoContaEmTodasParcelasDoProcesso(
                                        codigoEmpresa As Integer,
                                        codigoObra As String,
                                        numeroProcesso As Integer) As Parc_Proc
        Dim rep As New Parc_Proc
        Dim sbSql As New StringBuilder
        Try
            ' Open installments (status other than 2) and paid ones from ContasPagas are merged
            ' under shared column names. They are then joined to Bancos by bank number and to
            ' CCorrente by bank, account and company. Both joins are inner, so an installment
            ' whose bank or account has no registered match is dropped. Rows come out ordered by
            ' installment number within the process.
            With sbSql
                .AppendLine("SELECT TabParcelaBanc.Empresa, TabParcelaBanc.Obra, TabParcelaBanc.Processo, TabParcelaBanc.Parcela, TabParcelaBanc.Banco,  Bancos.Nome_banco, TabParcelaBanc.Conta, CCorrente.Descri_banco")
                .AppendLine("FROM (")
                .AppendLine(" SELECT Empresa_proc AS Empresa, Obra_Proc AS Obra, Num_Proc AS Processo, NumParc_Proc AS Parcela, banContParc_proc AS Banco, Conta_Proc AS Conta")
                .AppendLine(" FROM Parc_Proc")
                .AppendLine($" WHERE Empresa_proc = {codigoEmpresa} AND Obra_Proc = '{Replace(codigoObra, "'", "''")}' AND Num_Proc = {numeroProcesso} AND StatusParc_proc <> 2")
                .AppendLine(" UNION ALL")
                .AppendLine(" SELECT Empresa_pag AS Empresa, ObraProc_Pag AS Obra, NumProc_Pag AS Processo, NumParc_Pag AS Parcela, BancoProc_Pag AS Banco, Conta_Pag AS Conta")
                .AppendLine(" FROM ContasPagas")
                .AppendLine($" WHERE Empresa_pag = {codigoEmpresa} AND ObraProc_Pag = '{Replace(codigoObra, "'", "''")}' AND NumProc_Pag = {numeroProcesso}")
                .AppendLine(") AS TabParcelaBanc")
                .AppendLine("  INNER JOIN Bancos ON Bancos.Numero_banco = TabParcelaBanc.Banco")
                .AppendLine("  INNER JOIN CCorrente ON CCorrente.Numero_banco = TabParcelaBanc.Banco AND CCorrente.Conta_banco = TabParcelaBanc.Conta AND CCorrente.Empresa_banco = TabParcelaBanc.Empresa")
                .AppendLine("ORDER BY TabParcelaBanc.Empresa, TabParcelaBanc.Obra, TabParcelaBanc.Processo, TabParcelaBanc.Parcela")
            End With
            rep.loadDefaultView(sbSql.ToString())
            Return rep
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se existe algum processo com valor zerado em seu desembolso
    ''' </summary>
    ''' <param name="empresa">Codigo da empresa</param>
    ''' <param name="obra">Codigo da obra</param>
    ''' <param name="processos">Numeros dos processos que sendo concatenados por virgula e sem espaço</param>
    ''' <returns>True - Existe processo zerado <br/> False - Não existe </returns>
    Public Function VerificarSeProcessoZerado(
                       empresa As Short,
                       obra As String,
                       processos As String) As Boolean
        Dim sql As String
        Dim be As New SqlClientEntity
        Try
            ' Each comma-separated entry is trimmed, parsed as an invariant-culture integer and
            ' written back, so only digits and a sign reach the IN list. Example: " 12, 7" becomes
            ' "12,7". An empty entry, as left by a trailing comma, or any non-numeric entry makes
            ' Integer.Parse throw FormatException before any query runs.
            Dim numerosProcessos As String = String.Join(",", Array.ConvertAll(processos.Split(","c),
                Function(p) Integer.Parse(p.Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)))
            ' Installment values are summed per process across all statuses and rounded to two
            ' places, so a process whose installments total 0.004 counts as zeroed. A process with
            ' no Parc_Proc rows forms no group, so it is not reported as zeroed.
            sql = $"SELECT pp.Num_Proc 
                     FROM Parc_Proc AS pp
                     WHERE pp.Empresa_proc = {empresa} 
                     AND pp.Obra_Proc = '{Replace(obra, "'", "''")}'
                     AND pp.Num_Proc IN ({numerosProcessos})
                     GROUP BY pp.Num_Proc
                     HAVING ROUND(ISNULL(SUM(pp.ValorParc_Proc), 0), 2) = 0"
            ' RecordCount is read through RecordsetClass; any returned row means at least one of
            ' the listed processes is zeroed.
            Return (DirectCast(be.LoadSqlRecordset(sql), UAUADODB.RecordsetClass)).RecordCount <> 0
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Quando cadastra-se uma dedução de valor na nota fiscal se cria um item com quantidade zerada no processo.
    '''     Neste procedimento se exclui estes itens.
    ''' </summary>
    Public Sub ExcluirItemProcSiQtdeZero(empresa As Short, obra As String)
        Dim sql As New StringBuilder
        Dim be As New SqlClientEntity
        Try
            ' The DELETE ... FROM ... INNER JOIN form removes only ItemProcSI rows that match an
            ' Insumos entry with G1G2_ins = 1. It covers every process of the company and work
            ' site. Casting the quantity to NUMERIC(18,6) rounds it to six decimals, so a quantity
            ' of 0.0000004 also counts as zero and is deleted.
            sql.AppendLine($"   DELETE FROM ItemProcSI
                                FROM ItemProcSI                
                                INNER JOIN Insumos 
                                    ON Insumos.Empresa_ins = ItemProcSI.Empresa_itsi 
                                    AND Insumos.Obra_ins = ItemProcSI.Obra_itsi 
                                    AND Insumos.Cod_ins = ItemProcSI.InsumoPL_itsi
                                WHERE Empresa_itsi = {empresa}
                                    AND Obra_itsi = '{Replace(obra, "'", "''")}'
                                    AND CAST(Qtde_itsi AS NUMERIC(18,6)) = 0
                                    AND G1G2_ins = 1 ")
            ' ExecuteSql runs the delete at once, and nothing is read back to confirm how many
            ' items were removed.
            be.ExecuteSql(sql.ToString)
        Catch
            Throw
        End Try
    End Sub

End Class
