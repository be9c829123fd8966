' Builds and runs SQL around reimbursement processes. One function returns the text of a report
' query. It lists the installments of parent reimbursement processes with their payable value, the
' summed value of their reimbursement children and the balance left. Two routines write and read
' the reimbursement status of a process in DadosProcParam. A last function loads the payment
' configuration of an empresa, obra and bank together with its debit forms. The methods share no
' state: each call creates its own data objects, and the query builder only returns text that the
' caller must complete with declarations and execute.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerProcessoPagamento

#Region "Métodos Públicos"

    Public Function RetornarQueryProcessosComReembolsoPorEmpresaObraEPeriodo(dataInicioProrrogacao As Date?, dataFimProrrogacao As Date?, declaraSetaVariaveis As String) As String
        Try
            ' The text is built in three pieces whose order must stay. The first leaves the
            ' innermost subquery open after its JOIN list. The second adds that subquery's WHERE
            ' clause, and the last closes TabProc and TabProcessos and adds the outer GROUP BY.
            ' SaldoADistribuir is the process total minus the reimbursement total. With a total of
            ' 1000 and children worth 400 it is 600. When either side has no row the difference is
            ' NULL, and the outer ISNULL reports 0.
            Dim strSqlRetorno As New StringBuilder

            ' TabProcPrincipal unites Parc_Proc rows with status other than 2 and ContasPagas
            ' rows, which are labelled status 2, so an installment comes from one source or the
            ' other. ValPagar_proc follows the WConsidAcrescDescReemb setting, upper-cased so any
            ' casing of SIM matches. For value 100, increase 10 and discount 5 it is 105 with SIM
            ' and 100 otherwise. Fn_ListEmpObr keeps only empresa/obra pairs from the
            ' comma-separated @empresaObra list. The inner join with TabReembolso keeps only
            ' processes that some DadosProcParam row names as its parent.
            strSqlRetorno.AppendLine(String.Format(" {0}

                            SELECT
                                TabProcessos.Empresa_proc,
                                TabProcessos.Obra_Proc,
                                TabProcessos.Num_Proc,
                                TabProcessos.NumParc_Proc,
                                TabProcessos.Conf_Proc,
                                TabProcessos.CodForn_Proc,
                                TabProcessos.nome_pes,
                                TabProcessos.ChqNome_Proc,
                                TabProcessos.DtVencParc_Proc,
                                TabProcessos.DtPagParc_Proc,
                                TabProcessos.NumNfe_Proc,
                                TabProcessos.StatusReemb_ProcPar,
                                TabProcessos.TipoDoc_Proc,
                                TabProcessos.StatusParc_proc,
                                TabProcessos.ValPagar_proc,
                                ISNULL(TabProcessos.SaldoADistribuir, 0) AS SaldoADistribuir,
                                ISNULL(TabProcessos.ValorProcReembolso, 0) AS ValorProcReembolso
                            FROM
                            (
                                SELECT
                                    TabProc.Empresa_proc,
                                    TabProc.Obra_Proc,
                                    TabProc.Num_Proc,
                                    TabProc.NumParc_Proc,
                                    TabProc.Conf_Proc,
                                    TabProc.CodForn_Proc,
                                    TabProc.nome_pes,
                                    TabProc.ChqNome_Proc,
                                    TabProc.DtVencParc_Proc,
                                    TabProc.DtPagParc_Proc,
                                    TabProc.NumNfe_Proc,
                                    TabProc.StatusReemb_ProcPar,
                                    TabProc.TipoDoc_Proc,
                                    TabProc.StatusParc_proc,
                                    TabProc.ValPagar_proc,
                                    (TabProc.ValorTotalProcesso - TabProc.ValorProcReembolso) AS SaldoADistribuir,
                                    TabProc.ValorProcReembolso
                               FROM
                               (
                                   SELECT
                                       TabProcPrincipal.Empresa_proc,
                                       TabProcPrincipal.Obra_Proc,
                                       TabProcPrincipal.Num_Proc,
                                       TabProcPrincipal.NumParc_Proc,
                                       TabProcPrincipal.Conf_Proc,
                                       TabProcPrincipal.CodForn_Proc,
                                       Pessoas.nome_pes,
                                       TabProcPrincipal.ChqNome_Proc,
                                       TabProcPrincipal.DtVencParc_Proc,
                                       TabProcPrincipal.DtPagParc_Proc,
                                       Notfisc_Proc.NumNfe_Proc,
                                       DadosProcParam.StatusReemb_ProcPar,
                                       TabProcPrincipal.TipoDoc_Proc,
                                       TabProcPrincipal.StatusParc_proc,
                                       TabValorTotalProc.ValorTotalProcesso,
                                       TabValorTotalReembolso.ValorProcReembolso,
                                       CASE
                                           WHEN ConsidAcrescDescReemb = 'SIM' 
                                           THEN CAST(
                                               (
                                               (
                                               TabProcPrincipal.ValorParc_Proc + TabProcPrincipal.AcrescParc_Proc
                                               ) - TabProcPrincipal.DescParc_Proc
                                               ) AS NUMERIC(18, 2)
                                           )
                                           ELSE CAST((TabProcPrincipal.ValorParc_Proc) AS NUMERIC(18, 2))
                                       END AS ValPagar_proc
                                   FROM
                                   (
                                       SELECT
                                           Parc_Proc.Empresa_proc,
                                           Parc_Proc.Obra_Proc,
                                           Parc_Proc.Num_Proc,
                                           Parc_Proc.NumParc_Proc,
                                           Parc_Proc.Conf_Proc,
                                           Parc_proc.ChqNome_Proc,
                                           Parc_proc.DtVencParc_Proc,
                                           Parc_proc.DtPagParc_Proc,
                                           Parc_proc.ValorParc_Proc,
                                           Parc_Proc.AcrescParc_Proc,
                                           Parc_Proc.DescParc_Proc,
                                           Dados_Proc.CodForn_Proc,
                                           Dados_Proc.TipoDoc_Proc,
                                           Parc_Proc.StatusParc_proc,
                                           (
                                            SELECT UPPER(ConfigGerais.Valor_cfg) AS Valor_cfg
                                            FROM ConfigGerais  WITH(NOLOCK)
                                            WHERE Configuracao_cfg = 'WConsidAcrescDescReemb'
                                           ) AS ConsidAcrescDescReemb
                                        FROM
                                            Parc_Proc WITH(NOLOCK)
                                            INNER JOIN Dados_Proc WITH(NOLOCK) 
                                                ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc
                                                AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc
                                                AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc
                                        WHERE Parc_proc.StatusParc_proc <> 2
                                        UNION ALL
                                        SELECT
                                            Empresa_pag,
                                            ObraProc_Pag,
                                            NumProc_Pag,
                                            NumParc_Pag,
                                            ConfProc_Pag,
                                            ChqNome_Pag,
                                            DataVencParc_Pag,
                                            DataPag_pag,
                                            ValorProc_pag,
                                            AcrescParc_Pag,
                                            descParc_Pag,
                                            CodForn_pag,
                                            TipoProc_Pag,
                                            2 AS StatusParc_pag,
                                            (
                                             SELECT UPPER(ConfigGerais.Valor_cfg) AS Valor_cfg
                                             FROM ConfigGerais  WITH(NOLOCK)
                                             WHERE Configuracao_cfg = 'WConsidAcrescDescReemb'
                                            ) AS ConsidAcrescDescReemb
                                        FROM
                                            ContasPagas  WITH(NOLOCK)
                                   ) AS TabProcPrincipal
                                   INNER JOIN Fn_ListEmpObr(@empresaObra, ',') 
                                       ON Empresa = TabProcPrincipal.Empresa_proc
                                       AND Obra = TabProcPrincipal.Obra_proc
                                   INNER JOIN (
                                                SELECT
                                                    DadosProcParam.EmpresaProcPaiReemb_ProcPar,
                                                    DadosProcParam.ObraProcPaiReemb_ProcPar,
                                                    DadosProcParam.NumProcPaiReemb_ProcPar,
                                                    Parc_proc.ValorParc_Proc AS ValorProcReembolso
                                                FROM
                                                    Parc_proc  WITH(NOLOCK)
                                                INNER JOIN Dados_proc WITH(NOLOCK)
                                                    ON Dados_proc.Empresa_proc = Parc_proc.Empresa_proc
                                                    AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc
                                                    AND Dados_proc.Num_proc = Parc_proc.Num_proc
                                                INNER JOIN DadosProcParam WITH(NOLOCK) 
                                                    ON Dados_proc.Empresa_proc = Empresa_procPar
                                                    AND Dados_proc.Obra_proc = Obra_ProcPar
                                                    AND Dados_proc.Num_proc = NumProc_procPar
                                                    AND DadosProcParam.EmpresaProcPaiReemb_ProcPar IS NOT NULL
                                                WHERE Parc_proc.StatusParc_proc <> 2
                                                UNION ALL
                                                SELECT
                                                    DadosProcParam.EmpresaProcPaiReemb_ProcPar,
                                                    DadosProcParam.ObraProcPaiReemb_ProcPar,
                                                    DadosProcParam.NumProcPaiReemb_ProcPar,
                                                    ContasPagas.ValorProc_pag
                                                FROM
                                                    ContasPagas  WITH(NOLOCK)
										        INNER JOIN DadosProcParam WITH(NOLOCK)
											        ON DadosProcParam.Empresa_ProcPar = Empresa_pag
											        AND DadosProcParam.Obra_ProcPar = ObraProc_Pag
											        AND DadosProcParam.NumProc_ProcPar = NumProc_Pag
											        AND DadosProcParam.EmpresaProcPaiReemb_ProcPar IS NOT NULL

                                   ) TabReembolso 
                                   ON TabReembolso.EmpresaProcPaiReemb_ProcPar = TabProcPrincipal.Empresa_proc
                                       AND TabReembolso.ObraProcPaiReemb_ProcPar = TabProcPrincipal.Obra_Proc
                                       AND TabReembolso.NumProcPaiReemb_ProcPar = TabProcPrincipal.Num_proc
                                   INNER JOIN DadosProcParam   WITH(NOLOCK)
                                       ON TabProcPrincipal.Empresa_proc = Empresa_procPar
                                       AND TabProcPrincipal.Obra_proc = Obra_ProcPar
                                       AND TabProcPrincipal.Num_proc = NumProc_procPar
                                   LEFT JOIN AcrescDesc_Proc  WITH(NOLOCK)
                                       ON AcrescDesc_Proc.Empresa_acd = TabProcPrincipal.Empresa_proc
                                       AND AcrescDesc_Proc.ObraFilho_Acd = TabProcPrincipal.Obra_proc
                                       AND AcrescDesc_Proc.NumProcFilho_Acd = TabProcPrincipal.Num_proc
                                       AND AcrescDesc_Proc.NumParcFilho_Acd = TabProcPrincipal.NumParc_proc
                                   LEFT JOIN Notfisc_Proc   WITH(NOLOCK)
                                       ON TabProcPrincipal.Empresa_proc = Notfisc_Proc.Empresa_proc
                                       AND TabProcPrincipal.Obra_Proc = Notfisc_Proc.Obra_Proc
                                       AND TabProcPrincipal.Num_Proc = Notfisc_Proc.Num_Proc
                                       AND TabProcPrincipal.NumParc_Proc = Notfisc_Proc.NumParc_Proc
                                   LEFT JOIN Pessoas   WITH(NOLOCK)
                                       ON TabProcPrincipal.CodForn_Proc = Pessoas.cod_pes
                                   LEFT JOIN (
                                                SELECT
                                                    TabProc1.Empresa_proc,
                                                    TabProc1.Obra_Proc,
                                                    TabProc1.Num_Proc,
                                                    SUM(TabProc1.ValorParc_Proc) AS ValorTotalProcesso
                                                FROM
                                                    (
                                                        SELECT
                                                            Parc_Proc.Empresa_proc,
                                                            Parc_Proc.Obra_Proc,
                                                            Parc_Proc.Num_Proc,
                                                            Parc_proc.ValorParc_Proc
                                                        FROM
                                                            Parc_Proc WITH(NOLOCK)
                                                            INNER JOIN Dados_Proc WITH(NOLOCK) 
                                                                ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc
                                                                AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc
                                                                AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc 
                                                        WHERE Parc_proc.StatusParc_proc <> 2
                                                        UNION ALL
                                                        SELECT
                                                            ContasPagas.Empresa_pag,
                                                            ContasPagas.ObraProc_Pag,
                                                            ContasPagas.NumProc_Pag,
                                                            ContasPagas.ValorProc_pag
                                                        FROM
                                                            ContasPagas  WITH(NOLOCK)
                                                ) AS TabProc1 
                                            GROUP BY
                                                TabProc1.Empresa_proc,
                                                TabProc1.Obra_Proc,
                                                TabProc1.Num_Proc
                                   ) AS TabValorTotalProc 
                                       ON TabProcPrincipal.Empresa_proc = TabValorTotalProc.Empresa_proc
                                       AND TabProcPrincipal.Obra_proc = TabValorTotalProc.Obra_Proc
                                       AND TabProcPrincipal.Num_proc = TabValorTotalProc.Num_proc
								   LEFT JOIN (
								       SELECT DadosProcParam.EmpresaProcPaiReemb_ProcPar,
									       DadosProcParam.ObraProcPaiReemb_ProcPar,
										    DadosProcParam.NumProcPaiReemb_ProcPar,
										    CAST((SUM((Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) - Parc_Proc.DescParc_Proc)) AS NUMERIC(18, 2))   AS ValorProcReembolso
										FROM Parc_proc WITH(NOLOCK)
										INNER JOIN (
												      SELECT Dados_proc.Empresa_proc,  
													      Dados_Proc.Obra_Proc,
													      Dados_proc.Num_proc
												      FROM  Dados_proc  WITH(NOLOCK)
                                          INNER JOIN Parc_Proc WITH(NOLOCK) 
                                             ON Dados_Proc.Empresa_proc = Parc_Proc.Empresa_proc
                                             AND Dados_Proc.Num_Proc = Parc_Proc.Num_Proc
                                             AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc
                                          WHERE Parc_proc.StatusParc_proc <> 2
												      UNION
												      SELECT
													      ContasPagas.Empresa_pag,
													      ContasPagas.ObraProc_Pag,
													      ContasPagas.NumProc_Pag									
												      FROM ContasPagas  WITH(NOLOCK)
											       ) AS  Dados_proc1
												       ON Dados_proc1.Empresa_proc = Parc_proc.Empresa_proc
												       AND Dados_Proc1.Obra_Proc = Parc_Proc.Obra_Proc
												       AND Dados_proc1.Num_proc = Parc_proc.Num_proc
											      INNER JOIN DadosProcParam WITH(NOLOCK)
												       ON Dados_proc1.Empresa_proc = DadosProcParam.Empresa_procPar
												       AND Dados_proc1.Obra_proc = DadosProcParam.Obra_ProcPar
												       AND Dados_proc1.Num_proc = DadosProcParam.NumProc_procPar
										        GROUP BY
												    DadosProcParam.EmpresaProcPaiReemb_ProcPar,
												    DadosProcParam.ObraProcPaiReemb_ProcPar,
												    DadosProcParam.NumProcPaiReemb_ProcPar
   
                                    ) AS TabValorTotalReembolso
                                        ON TabProcPrincipal.Empresa_proc = TabValorTotalReembolso.EmpresaProcPaiReemb_ProcPar
                                        AND TabProcPrincipal.Obra_proc = TabValorTotalReembolso.ObraProcPaiReemb_ProcPar
                                        AND TabProcPrincipal.Num_proc = TabValorTotalReembolso.NumProcPaiReemb_ProcPar                                    
                                    ", declaraSetaVariaveis))

            ' These two conditions belong to the innermost SELECT. Because AcrescDesc_Proc is
            ' left-joined, Empresa_acd IS NULL drops installments that appear as a child in
            ' AcrescDesc_Proc. The second condition drops processes that themselves name a parent,
            ' so child processes never appear as rows of their own.
            strSqlRetorno.AppendLine("                                    WHERE AcrescDesc_Proc.Empresa_acd IS NULL
                                    AND DadosProcParam.EmpresaProcPaiReemb_ProcPar IS NULL")

            ' Nothing and Date.MinValue both mean "no limit". With both limits the range is
            ' inclusive at each end. A start limit alone is inclusive. An end limit alone is strict,
            ' so a payment dated exactly on it is left out. Any date filter also drops rows whose
            ' DtPagParc_Proc is NULL, because comparisons with NULL are never true.
            If Not IsNothing(dataInicioProrrogacao) AndAlso Not IsNothing(dataFimProrrogacao) AndAlso dataInicioProrrogacao <> Date.MinValue AndAlso dataFimProrrogacao <> Date.MinValue Then
                strSqlRetorno.AppendLine("                                        AND (DtPagParc_Proc BETWEEN @dataInicioProrrogacao AND @dataFimProrrogacao)")
            ElseIf Not IsNothing(dataInicioProrrogacao) AndAlso dataInicioProrrogacao <> Date.MinValue Then
                strSqlRetorno.AppendLine("                                        AND (DtPagParc_Proc >= @dataInicioProrrogacao)")
            ElseIf Not IsNothing(dataFimProrrogacao) AndAlso dataFimProrrogacao <> Date.MinValue Then
                strSqlRetorno.AppendLine("                                        AND (DtPagParc_Proc < @dataFimProrrogacao)")
            End If

            ' The GROUP BY over every column acts as a DISTINCT. TabReembolso yields one row per
            ' child installment, and Notfisc_Proc can add more. A parent installment with three
            ' child installments therefore arrives as three identical rows and leaves as one. Only
            ' rows whose values match in every column are merged.
            strSqlRetorno.AppendLine("
                               ) AS TabProc
                            ) AS TabProcessos
                            GROUP BY
                                TabProcessos.Empresa_proc,
                                TabProcessos.Obra_Proc,
                                TabProcessos.Num_Proc,
                                TabProcessos.NumParc_Proc,
                                TabProcessos.Conf_Proc,
                                TabProcessos.CodForn_Proc,
                                TabProcessos.nome_pes,
                                TabProcessos.ChqNome_Proc,
                                TabProcessos.DtVencParc_Proc,
                                TabProcessos.DtPagParc_Proc,
                                TabProcessos.NumNfe_Proc,
                                TabProcessos.StatusReemb_ProcPar,
                                TabProcessos.TipoDoc_Proc,
                                TabProcessos.StatusParc_proc,
                                TabProcessos.ValPagar_proc,
							    TabProcessos.SaldoADistribuir,
							    TabProcessos.ValorProcReembolso

                ")

            ' Only the text is returned. SQL errors in the assembled query, such as an undeclared
            ' variable, appear only when the caller executes it.
            Return strSqlRetorno.ToString()
        Catch ex As Exception
            ' Rethrows the same exception with its original stack, so the Try block does not
            ' change what reaches the caller.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Altera o status de um processo pai cadastrado como processo de reembolso.
    ''' </summary>
    ''' <param name="empresa">Empresa do processo pai de reembolso.</param>
    ''' <param name="obra">Obra do processo pai de reembolso.</param>
    ''' <param name="processo">Processo pai de reembolso.</param>
    ''' <param name="statusDoReembolso">Status definido para o reembolso onde 0-Não definido, 1-Aberto, 2-Baixado, 3-Fechado.</param>
    ''' <remarks>Verificar os processos que serão alterados pelo processo manual antes de utilizar este método.</remarks>
    Public Sub AlterarStatusProcessoDeReembolso(empresa As Integer, obra As String, processo As Integer, statusDoReembolso As Byte)
        Try
            ' This DadosProcParam instance serves only to send the raw batch through ExecuteSql.
            ' None of its filter or result-column settings are used.
            Dim objParamProc As New DadosProcParam()

            Dim strSqlUpdateDadosProcParam As New StringBuilder()
            ' Values go into the text as literals. The integers and the byte print as plain
            ' numbers, and single quotes in obra are doubled so the string literal stays closed.
            ' The declared types apply: SMALLINT holds any Byte, while an obra longer than five
            ' characters is cut to five when SET into VARCHAR(5). Any byte value is written, not
            ' only the 0 to 3 listed in the summary. Every row matching the three keys is updated,
            ' and with no match the UPDATE changes nothing.
            strSqlUpdateDadosProcParam.AppendLine($" 
                              DECLARE @empresa INT
                              DECLARE @obra VARCHAR(5)
                              DECLARE @processo INT
                              DECLARE @statusDoReembolso SMALLINT
                              SET @empresa = {empresa}                            
                              SET @obra = '{Replace(obra, "'", "''")}'
                              SET @processo = {processo}
                               SET @statusDoReembolso = {statusDoReembolso}

                              UPDATE DadosProcParam 
                              SET StatusReemb_ProcPar = @statusDoReembolso
                              WHERE Empresa_procPar = @empresa
                                    AND Obra_ProcPar = @obra
                                    AND NumProc_procPar = @processo")

            ' The DECLARE, SET and UPDATE statements go out as one batch, which they must, because
            ' the variables exist only inside the batch that declares them.
            objParamProc.ExecuteSql(strSqlUpdateDadosProcParam.ToString())
        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retorna o status de um processo pai marcado como processo de reembolso.
    ''' </summary>
    ''' <param name="empresa">Empresa do processo pai de reembolso.</param>
    ''' <param name="obra">Obra do processo pai de reembolso.</param>
    ''' <param name="processo">Processo pai de reembolso.</param>
    Public Function RetornarStatusProcessoDeReembolso(empresa As Integer, obra As String, processo As Integer) As Byte
        Dim objDadosProcParam As New DadosProcParam()
        Try
            ' The SELECT asks only for StatusReemb_ProcPar, since that is the single value this
            ' function returns.
            objDadosProcParam.Query.AddResultColumn("StatusReemb_ProcPar")
            ' Empresa, obra and process number together identify the row. The Load("AND") call
            ' below joins these three conditions with AND, so all of them must match.
            objDadosProcParam.Where.Empresa_ProcPar.Value = empresa
            objDadosProcParam.Where.Obra_ProcPar.Value = obra
            objDadosProcParam.Where.NumProc_ProcPar.Value = processo

            objDadosProcParam.Query.Load("AND")

            ' When a row is loaded, the value is read from the current row. With no row the
            ' function returns 0, which is also the "Não definido" status. A caller therefore
            ' cannot tell a missing process from an undefined status.
            If Not objDadosProcParam.DefaultView.EOF Then
                Return objDadosProcParam.StatusReemb_ProcPar
            Else
                Return 0
            End If
        Catch
            ' Rethrows unchanged, so failures in the query reach the caller as raised.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads ObraConfigPgto rows for the given empresa, obra and bank, left-joined with their
    ''' ObraConfigPgtoDebito rows. The loaded object itself is returned, not a single value, so it
    ''' may hold several rows, one per matching debit row, or none. There is no Try block, so load
    ''' errors propagate straight to the caller.
    ''' </summary>
    Public Function BuscaConfPadraoPgtoBanco(ByVal empresa As Integer, ByVal obra As String, ByVal banco As String, Optional ByVal strNumForma As String = "") As ObraConfigPgto
        Dim objObraConfigPgto As New ObraConfigPgto
        ' This object is never loaded. It only builds the NumForma_ocpd where parameter that is
        ' attached to the configuration query below.
        Dim objObraConfigPgtoDebito As New ObraConfigPgtoDebito

        ' The SELECT lists just three columns, two taken from the joined debit table and one from
        ' ObraConfigPgto.
        objObraConfigPgto.Query.AddResultColumn(ObraConfigPgtoDebito.ColumnNames.FormaPgto_ocpd)
        objObraConfigPgto.Query.AddResultColumn(ObraConfigPgto.ColumnNames.TipoEmissaoPadrao_ocp)
        objObraConfigPgto.Query.AddResultColumn(ObraConfigPgtoDebito.ColumnNames.TipoPgto_ocpd)

        ' With a left join, a configuration that has no debit rows can still come back as a row
        ' whose debit columns are NULL.
        objObraConfigPgto.Joins.Add("ObraConfigPgtoDebito", JoinParameter.enumJoinType.LeftJoin)
        ' The join matches on empresa, obra and bank. On the debit side the bank column is
        ' BancoOcp_ocpd.
        objObraConfigPgto.Joins("ObraConfigPgtoDebito").Empresa_ocp.JoinColumn = ObraConfigPgtoDebito.ColumnNames.Empresa_ocpd
        objObraConfigPgto.Joins("ObraConfigPgtoDebito").Obra_ocp.JoinColumn = ObraConfigPgtoDebito.ColumnNames.Obra_ocpd
        objObraConfigPgto.Joins("ObraConfigPgtoDebito").Banco_ocp.JoinColumn = ObraConfigPgtoDebito.ColumnNames.BancoOcp_ocpd

        ' These three filters apply to ObraConfigPgto's own columns.
        objObraConfigPgto.Where.Empresa_ocp.Value = empresa
        objObraConfigPgto.Where.Obra_ocp.Value = obra
        objObraConfigPgto.Where.Banco_ocp.Value = banco

        ' Trim makes a whitespace-only strNumForma count as absent, the same as the default, so
        ' every debit form of the bank is loaded.
        If Trim(strNumForma) <> "" Then
            objObraConfigPgtoDebito.Where.NumForma_ocpd.Value = strNumForma
            ' The parameter is built on the debit object's Where and handed to the configuration
            ' query through AddWhereParemeter. That is how the filter reaches the joined table's
            ' column.
            objObraConfigPgto.Query.AddWhereParemeter(objObraConfigPgtoDebito.Where.NumForma_ocpd)
        End If

        ' Ascending NumForma_ocpd order puts the lowest form number in the first row, which is the
        ' row a caller reading only the current row gets.
        objObraConfigPgto.Query.AddOrderBy(ObraConfigPgtoDebito.ColumnNames.NumForma_ocpd, WhereParameter.Dir.ASC)
        ' An empty result is not an error. The object is still returned, just with no rows loaded.
        objObraConfigPgto.Query.Load()

        Return objObraConfigPgto
    End Function

#End Region


End Class
