' Reads reimbursement data: the installments and the sales of the processes that name a given
' process as their parent reimbursement process, plus reimbursement totals for a period grouped by
' status, or by status and month. Each method builds one T-SQL batch that starts with DECLARE/SET
' statements. The argument values are written straight into that text, with single quotes doubled
' in string values. The batch is then loaded either into a new Dados_Proc through loadDefaultView
' or into a UAUADODB.Recordset through LoadSqlRecordset. The three period methods wrap the
' subquery text returned by RetornarQueryProcessosComReembolsoPorEmpresaObraEPeriodo, so that text
' must expose every column their outer SELECTs name.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Collections.Specialized
Imports System.Data.SqlClient
Imports UAU.ConfigInadimplencia
Imports UAU.Dal.Contracts
Imports System.Text
Imports UAU.ContratosVendas
Imports UAU.Dal.Interfaces
Imports UAU.Pessoas.Services
Imports UAU.Helpers
Imports UAU.Interfaces.Infra
Imports UAU.Injector
Imports UAU.Recebimentos.Servicos

Partial Public Class GerProcessoPagamento : Implements IDisposable

    ''' <summary>
    ''' Returns a Dados_Proc loaded with the installments of every process whose DadosProcParam row
    ''' names empresa, obra and processo as its parent reimbursement process.
    ''' </summary>
    Public Function RetornarProcessos(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Dados_Proc
        Try
            Dim oDadosProcesso As New Dados_Proc
            Dim strbSql As New StringBuilder

            ' Open installments from Parc_proc, excluding status 2, are stacked with ContasPagas
            ' rows, where Status_Pag 0 becomes 2 and any other value becomes 3. ValPagar_proc is
            ' value plus addition minus discount, for example 100.00 + 5.50 - 2.25 = 103.25.
            ' Because @obra is VARCHAR(5), SET silently truncates a longer obra before the filter
            ' compares it.
            strbSql.AppendLine($"
                           DECLARE @empresa INT
                           DECLARE @obra VARCHAR(5)
                           DECLARE @processo INT
                           SET @empresa = {empresa}                            
                           SET @obra = '{Replace(obra, "'", "''")}'
                           SET @processo = {processo}
									SELECT Empresa_proc,
									   Obra_Proc,
										Num_Proc,
										Conf_Proc,
										ChqNome_Proc,
										DtVencParc_Proc,
										DtPagParc_Proc,
										CAST(((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc) AS NUMERIC(18, 2)) AS ValPagar_proc,
										StatusParc_proc
									FROM (
                                 SELECT 
											   Parc_proc.Empresa_proc,
											   Parc_Proc.Obra_Proc,
											   Parc_Proc.Num_Proc,
											   Parc_proc.Conf_Proc,
											   Parc_proc.ChqNome_Proc,
											   Parc_proc.DtVencParc_Proc,
											   Parc_proc.DtPagParc_Proc,
											   Parc_Proc.ValorParc_Proc,
											   Parc_Proc.AcrescParc_Proc,
											   Parc_Proc.DescParc_Proc,
											   StatusParc_proc
                                 FROM  Parc_proc  WITH(NOLOCK)
                                 WHERE Parc_proc.StatusParc_proc <> 2
                                 UNION ALL
                                 SELECT
                                    ContasPagas.Empresa_pag,
                                    ContasPagas.ObraProc_Pag,
                                    ContasPagas.NumProc_Pag,
											   ContasPagas.ConfProc_Pag,
											   ContasPagas.ChqNome_Pag,
											   ContasPagas.DataVencParc_Pag,
											   ContasPagas.DataPag_pag,													
                                    ContasPagas.ValorProc_pag,
											   ContasPagas.AcrescParc_Pag,
											   ContasPagas.descParc_Pag,
											   CASE WHEN ContasPagas.Status_Pag = 0 THEN 2 ELSE 3 END AS  Status_Pag
                                 FROM ContasPagas  WITH(NOLOCK)
									)TabReembolso
									INNER JOIN DadosProcParam WITH(NOLOCK)
									   ON TabReembolso.Empresa_proc = Empresa_procPar
										   AND TabReembolso.Obra_proc = Obra_ProcPar
										   AND TabReembolso.Num_proc = NumProc_procPar
									WHERE EmpresaProcPaiReemb_ProcPar = @empresa
										AND ObraProcPaiReemb_ProcPar = @obra
										AND NumProcPaiReemb_ProcPar = @processo
 ")
            ' The query runs on the same Dados_Proc instance that is returned, so the caller reads
            ' the rows from that object.
            oDadosProcesso.loadDefaultView(strbSql.ToString())

            Return oDadosProcesso
        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact, so this
            ' Try block adds no handling of its own.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one recordset row per company, construction, reimbursement status and payment month,
    ''' holding the summed amount to pay, ordered by company.
    ''' </summary>
    Public Function ConsultarProcessosDeReembolsoPorStatuseMes(ByVal empresaObra As String, ByVal dataInicioProrrogacao As Date?, ByVal dataFimProrrogacao As Date?) As UAUADODB.Recordset
        Dim oRecordset As UAUADODB.Recordset
        Try
            Dim oDadosProcesso As New Dados_Proc
            Dim sql As String
            Dim ld As ListDictionary
            Dim selectProcessosParaMostrarStatusReembolsos As String = ""
            Dim strbSql As New StringBuilder

            ' An empty prefix is passed because the variable declarations are written separately
            ' below and the subquery is wrapped in an outer SELECT.
            selectProcessosParaMostrarStatusReembolsos = RetornarQueryProcessosComReembolsoPorEmpresaObraEPeriodo(dataInicioProrrogacao, dataFimProrrogacao, "")

            ' Both dates must have values, because calling .Value on an empty Date? throws
            ' InvalidOperationException. The FormatarDataBD result is inserted without surrounding
            ' quotes, so it must already be a complete SQL date expression.
            strbSql.AppendLine($" DECLARE @empresaObra AS VARCHAR(MAX)
                  DECLARE @dataInicioProrrogacao AS DATETIME
                  DECLARE @dataFimProrrogacao AS DATETIME
                  SET @empresaObra = '{Replace(empresaObra, "'", "''")}'
                  SET @dataInicioProrrogacao = {MetodosGerais.FormatarDataBD(dataInicioProrrogacao.Value, False)}
                  SET @dataFimProrrogacao = {MetodosGerais.FormatarDataBD(dataFimProrrogacao.Value, False)}")
            ' DATEADD(mm, DATEDIFF(mm, 0, d), 0) counts whole months from the zero date and adds
            ' them back, so a payment on the 19th of a month falls on the 1st of that month. This
            ' makes all payments of one month share one group. A null status is reported as 0.
            strbSql.AppendLine("SELECT Reembolso.Empresa_proc, 
                                Reembolso.Obra_Proc, 
                                ISNULL(StatusReemb_ProcPar, 0) AS StatusReemb_ProcPar,
                                DATEADD(mm, DATEDIFF(mm, 0, Reembolso.DtPagParc_Proc), 0) DtPagParc_Proc,
                                SUM(Reembolso.ValPagar_proc) As ValTotReembolsoMes
                        FROM
                        (")
            ' Append is used here because the previous AppendLine already ended the line after the
            ' opening parenthesis.
            strbSql.Append($"{selectProcessosParaMostrarStatusReembolsos}")
            ' The GROUP BY uses the raw StatusReemb_ProcPar rather than the ISNULL form. A null
            ' status and a status of 0 therefore form separate groups, even though both rows show
            ' 0.
            strbSql.AppendLine(") AS Reembolso
                    GROUP BY Reembolso.Empresa_proc, Reembolso.Obra_Proc, Reembolso.StatusReemb_ProcPar, DATEADD(mm, DATEDIFF(mm, 0, Reembolso.DtPagParc_Proc), 0)
                    ORDER BY Reembolso.Empresa_proc")

            sql = strbSql.ToString

            ' No parameter dictionary is passed, since every value is already inlined into the SQL
            ' text.
            ld = Nothing
            oRecordset = oDadosProcesso.LoadSqlRecordset(sql, ld, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Return oRecordset
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns one recordset row per reimbursement status, holding the summed amount to pay over
    ''' the period.
    ''' </summary>
    Public Function ConsultarProcessosDeReembolsoPorStatus(ByVal empresaObra As String, ByVal dataInicioProrrogacao As Date?, ByVal dataFimProrrogacao As Date?) As UAUADODB.Recordset
        Dim oRecordset As UAUADODB.Recordset
        Try
            Dim oDadosProcesso As New Dados_Proc
            Dim sql As String
            Dim ld As ListDictionary
            Dim selectProcessosParaMostrarStatusReembolsos As String = ""
            Dim strbSql As New StringBuilder

            ' The subquery must expose StatusReemb_ProcPar and ValPagar_proc, which the outer
            ' SELECT sums and groups.
            selectProcessosParaMostrarStatusReembolsos = RetornarQueryProcessosComReembolsoPorEmpresaObraEPeriodo(dataInicioProrrogacao, dataFimProrrogacao, "")

            strbSql.AppendLine($" DECLARE @empresaObra AS VARCHAR(MAX)
                        DECLARE @dataInicioProrrogacao AS DATETIME
                        DECLARE @dataFimProrrogacao AS DATETIME
                        SET @empresaObra = '{Replace(empresaObra, "'", "''")}'
                        SET @dataInicioProrrogacao = {MetodosGerais.FormatarDataBD(dataInicioProrrogacao.Value, False)}
                        SET @dataFimProrrogacao = {MetodosGerais.FormatarDataBD(dataFimProrrogacao.Value, False)}")
            ' Without ISNULL, rows with a null status are summed in their own group, separate from
            ' status 0.
            strbSql.AppendLine("SELECT Reembolso.StatusReemb_ProcPar,
                                  SUM(Reembolso.ValPagar_proc) As ValTotReembolso
                                  FROM ( ")
            strbSql.Append($"{selectProcessosParaMostrarStatusReembolsos}")
            strbSql.AppendLine(") AS Reembolso
                            GROUP BY StatusReemb_ProcPar")

            sql = strbSql.ToString

            ld = Nothing
            oRecordset = oDadosProcesso.LoadSqlRecordset(sql, ld, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Return oRecordset
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a Dados_Proc listing the sales linked through VincProcVend to the child processes of
    ''' the given parent reimbursement process, with the client name.
    ''' </summary>
    Public Function RetornarVendasDosProcessosDeReembolso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer) As Dados_Proc
        Try
            Dim oDadosProcesso As New Dados_Proc
            Dim strbSql As New StringBuilder

            ' Child processes come from open Parc_proc installments and from ContasPagas rows,
            ' both limited to DadosProcParam rows that have a parent. UNION removes duplicates, so
            ' a process with several installments yields each of its linked sales once. Sales are
            ' searched in both Vendas and VendasRecebidas. The LEFT JOIN to Pessoas keeps a sale
            ' whose client has no person record, with ClienteNome_Ven null.
            strbSql.AppendLine($"
                            DECLARE @empresa INT
                            DECLARE @obra VARCHAR(5)
                            DECLARE @processo INT
                            SET @empresa = {empresa}                            
                            SET @obra = '{Replace(obra, "'", "''")}'
                            SET @processo = {processo} 

                            SELECT Empresa_Ven, 
		                            Obra_Ven,  
		                            Proc_Vpv, 
		                            Num_Ven, 
		                            Cliente_Ven, 
		                           nome_pes AS ClienteNome_Ven, 
		                            ValorTot_Ven, 
		                            Data_Ven, 
		                            IntExt_Ven, 
		                            Status_Ven
                            FROM(
	                            SELECT
		                            Parc_proc.Empresa_proc,
		                            Parc_Proc.Obra_Proc,
		                            Parc_proc.Num_proc,
		                            EmpresaProcPaiReemb_ProcPar,
		                            ObraProcPaiReemb_ProcPar,
		                            NumProcPaiReemb_ProcPar
	                            FROM
		                            Parc_proc WITH(NOLOCK)
		                            INNER JOIN Dados_proc WITH(NOLOCK) ON Dados_proc.Empresa_proc = Parc_proc.Empresa_proc
			                            AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc
			                            AND Dados_proc.Num_proc = Parc_proc.Num_proc
		                            INNER JOIN DadosProcParam WITH(NOLOCK) ON Dados_proc.Empresa_proc = Empresa_procPar
			                            AND Dados_proc.Obra_proc = Obra_ProcPar
			                            AND Dados_proc.Num_proc = NumProc_procPar
										       AND DadosProcParam.EmpresaProcPaiReemb_ProcPar IS NOT NULL
                                  WHERE Parc_proc.StatusParc_proc <> 2
	                            UNION
	                            SELECT
		                            Empresa_pag,
		                            ObraProc_Pag,
		                            NumProc_Pag,
		                            EmpresaProcPaiReemb_ProcPar,
		                            ObraProcPaiReemb_ProcPar,
		                            NumProcPaiReemb_ProcPar

	                            FROM
		                            ContasPagas WITH(NOLOCK)
		                            INNER JOIN DadosProcParam WITH(NOLOCK)
				                            ON DadosProcParam.Empresa_ProcPar = Empresa_pag
				                            AND DadosProcParam.Obra_ProcPar = ObraProc_Pag
				                            AND DadosProcParam.NumProc_ProcPar = NumProc_Pag
											AND DadosProcParam.EmpresaProcPaiReemb_ProcPar IS NOT NULL

                            ) TabProcessosReembolso
                            INNER JOIN VincProcVend WITH(NOLOCK)
	                            ON  TabProcessosReembolso.Empresa_proc = VincProcVend.EmpresaProc_Vpv
	                            AND TabProcessosReembolso.Obra_Proc = VincProcVend.ObraProc_Vpv
	                            AND TabProcessosReembolso.Num_Proc = VincProcVend.Proc_Vpv
							      INNER JOIN (
								      SELECT Empresa_ven, Obra_Ven, Num_Ven, Cliente_Ven,  ValorTot_Ven, Data_Ven, IntExt_Ven, Status_Ven FROM Vendas
								         UNION
								      SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec,  ValorTot_VRec, Data_VRec, IntExt_VRec, Status_VRec FROM VendasRecebidas
							      ) TabVenda 	                            
								   ON  VincProcVend.Empresa_Vpv = TabVenda.Empresa_ven
	                            AND VincProcVend.ObraVen_Vpv = TabVenda.Obra_Ven
	                            AND VincProcVend.Venda_Vpv = TabVenda.Num_Ven
                           LEFT JOIN Pessoas WITH(NOLOCK) ON TabVenda.Cliente_Ven = Pessoas.cod_pes 
                           WHERE EmpresaProcPaiReemb_ProcPar = @empresa
                                AND ObraProcPaiReemb_ProcPar = @obra
                                AND NumProcPaiReemb_ProcPar = @processo 
 ")
            ' Results are read from the returned object, as in RetornarProcessos.
            oDadosProcesso.loadDefaultView(strbSql.ToString())

            Return oDadosProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a Dados_Proc loaded from the shared period subquery, run as a standalone batch
    ''' instead of being wrapped in a grouping SELECT.
    ''' </summary>
    Public Function RetornarProcessosComReembolsoPorEmpresaObraEPeriodo(
                        ByVal empresaObra As String,
                        ByVal dataInicioProrrogacao As Date?,
                        ByVal dataFimProrrogacao As Date?
                        ) As Dados_Proc
        Try
            Dim oDadosProcesso As New Dados_Proc
            Dim sql As String = ""

            ' The declaration block is built first because it is handed to the query builder below
            ' rather than appended here. Both dates must be non-null for .Value to succeed.
            sql = $" DECLARE @empresaObra AS VARCHAR(MAX)
                  DECLARE @dataInicioProrrogacao AS DATETIME
                  DECLARE @dataFimProrrogacao AS DATETIME
                  SET @empresaObra = '{Replace(empresaObra, "'", "''")}'
                  SET @dataInicioProrrogacao = {MetodosGerais.FormatarDataBD(dataInicioProrrogacao.Value, False)}
                  SET @dataFimProrrogacao = {MetodosGerais.FormatarDataBD(dataFimProrrogacao.Value, False)}"
            ' Unlike the two aggregate methods, this call passes the declaration block as the
            ' third argument and uses the returned string as the complete batch.
            sql = RetornarQueryProcessosComReembolsoPorEmpresaObraEPeriodo(dataInicioProrrogacao, dataFimProrrogacao, sql)

            ' The whole batch runs in one call, so the variables declared above are visible to the
            ' rest of the text.
            oDadosProcesso.loadDefaultView(sql)

            Return oDadosProcesso
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
