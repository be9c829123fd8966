' Builds and runs SQL Server queries that audit tax-withholding processes tied to payment parcels.
' CriarTabelaTemporariaProcessosImpostosAuditoria builds a temporary table of per-parcel IRRF,
' PIS, COFINS and CSLL totals and status labels. BuscarDetalhamentoProcessosAuditoria reads
' parcel-level detail for one process into IProcessoAuditoria objects. Both join a temporary table
' (by default #NFPagamento) that must already exist when they run. Both share the class fields
' Me.sql and Me.result: each query clears Me.sql before building its text and overwrites
' Me.result. DeletaTabelaTemporaria must run before the SELECT INTO so that rebuilding the table
' does not fail.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.EFDREINF.Interfaces
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace EFDREINF.Servicos
    Partial Public Class ServicoEventos

        ''' <summary>
        ''' Rebuilds the temporary table named by nomeTabelaImpostos with one row per parent process
        ''' parcel that appears in the nomeTabelaNFPagamento table. The NFPagamento table must
        ''' expose Empresa_nfe, Obra_Proc, Num_Proc and NumParc_Proc. Both names are written
        ''' straight into the SQL text.
        ''' </summary>
        Public Sub CriarTabelaTemporariaProcessosImpostosAuditoria(
            Optional nomeTabelaImpostos As String = "#ProcessosImpostos",
            Optional nomeTabelaNFPagamento As String = "#NFPagamento")
            Dim nfBE As New NotasFiscaisEnt
            ' SELECT ... INTO fails when the target table already exists, so any earlier copy is
            ' dropped first; this lets the method run repeatedly.
            Me.DeletaTabelaTemporaria(nomeTabelaImpostos)

            ' Me.sql is shared with the other query builder in this class, so it is cleared before
            ' each new statement is assembled.
            Me.sql.Clear()
            Me.sql.AppendLine("SELECT EmpresaProc, ObraProc, Processo, ParcelaProc,")
            Me.sql.AppendLine("	SUM(ValIRRFProc) AS ValIRRFProc, ")
            Me.sql.AppendLine("	SUM(ValPISProc) AS ValPISProc, ")
            Me.sql.AppendLine("	SUM(ValCOFINSProc) AS ValCOFINSProc,")
            Me.sql.AppendLine("	SUM(ValCSLLProc) AS ValCSLLProc, ")
            Me.sql.AppendLine("	SUM(ValAgregadoProc) AS ValAgregadoProc,")
            Me.sql.AppendLine("	StatusIRRF, StatusPIS, StatusCOFINS, StatusCSLL")
            ' INTO sits in the outermost SELECT, so the table receives the rows left after the
            ' join with the NFPagamento table and the final grouping.
            Me.sql.AppendLine(String.Format("INTO {0}", nomeTabelaImpostos))
            Me.sql.AppendLine("FROM (")
            Me.sql.AppendLine("	SELECT EmpresaProc, ObraProc, Processo, ParcelaProc, ")
            Me.sql.AppendLine("		SUM(ISNULL(ValIRRF, 0)) AS ValIRRFProc,")
            Me.sql.AppendLine("		SUM(ISNULL(ValPIS, 0)) AS ValPISProc, ")
            Me.sql.AppendLine("		SUM(ISNULL(ValCOFINS, 0)) AS ValCOFINSProc, ")
            Me.sql.AppendLine("		SUM(ISNULL(ValCSLL, 0)) AS ValCSLLProc,")
            ' Only tax codes whose TipoImposto_imp is 11 or 12 feed ValAgregadoProc, which adds
            ' their PIS, COFINS and CSLL but never IRRF; other codes add 0. For example, PIS 6.50,
            ' COFINS 30 and CSLL 10 under type 11 give 46.50.
            Me.sql.AppendLine("		SUM(ISNULL(CASE WHEN TipoImposto_imp IN(11, 12) THEN")
            Me.sql.AppendLine("			(ISNULL(ValPIS, 0) + ISNULL(ValCOFINS, 0) + ISNULL(ValCSLL, 0))")
            Me.sql.AppendLine("		END, 0)) AS ValAgregadoProc, ")
            ' Each tax's status is the highest numeric status among its rows for the parcel. A
            ' parcel with no row for that tax gets NULL, which ISNULL turns into 0 and so '0 - A
            ' PAGAR'. A status of 1 next to a paid row (2) yields '2 - PAGO'.
            Me.sql.AppendLine("		CASE ISNULL(MAX(Processos.StatusIRRF), 0) ")
            Me.sql.AppendLine("			WHEN 0 THEN '0 - A PAGAR'")
            Me.sql.AppendLine("			WHEN 1 THEN '1 - EMISSÃO'")
            Me.sql.AppendLine("			WHEN 2 THEN '2 - PAGO' ")
            Me.sql.AppendLine("			WHEN 3 THEN '3 - EM BANCO' ")
            Me.sql.AppendLine("		END AS StatusIRRF,")
            Me.sql.AppendLine("		CASE ISNULL(MAX(Processos.StatusPIS), 0)")
            Me.sql.AppendLine("			WHEN 0 THEN '0 - A PAGAR'")
            Me.sql.AppendLine("			WHEN 1 THEN '1 - EMISSÃO'")
            Me.sql.AppendLine("			WHEN 2 THEN '2 - PAGO' ")
            Me.sql.AppendLine("			WHEN 3 THEN '3 - EM BANCO' ")
            Me.sql.AppendLine("		END AS StatusPIS,")
            Me.sql.AppendLine("		CASE ISNULL(MAX(Processos.StatusCOFINS), 0) ")
            Me.sql.AppendLine("			WHEN 0 THEN '0 - A PAGAR'")
            Me.sql.AppendLine("			WHEN 1 THEN '1 - EMISSÃO'")
            Me.sql.AppendLine("			WHEN 2 THEN '2 - PAGO' ")
            Me.sql.AppendLine("			WHEN 3 THEN '3 - EM BANCO' ")
            Me.sql.AppendLine("		END AS StatusCOFINS,")
            Me.sql.AppendLine("		CASE ISNULL(MAX(Processos.StatusCSLL), 0) ")
            Me.sql.AppendLine("			WHEN 0 THEN '0 - A PAGAR'")
            Me.sql.AppendLine("			WHEN 1 THEN '1 - EMISSÃO'")
            Me.sql.AppendLine("			WHEN 2 THEN '2 - PAGO' ")
            Me.sql.AppendLine("			WHEN 3 THEN '3 - EM BANCO' ")
            Me.sql.AppendLine("		END AS StatusCSLL")
            Me.sql.AppendLine("	FROM (			 ")
            ' Rows are keyed by the parent process and parcel (NumProc_acd, NumParc_acd), while
            ' the tax parcel is matched through NumProcFilho_Acd and NumParcFilho_Acd. As a
            ' result, every tax process linked to one parcel is grouped onto that parent.
            Me.sql.AppendLine("			SELECT AcrescDesc_Proc.Empresa_acd AS EmpresaProc, AcrescDesc_Proc.Obra_acd AS ObraProc,")
            Me.sql.AppendLine("				AcrescDesc_Proc.NumProc_acd AS Processo, AcrescDesc_Proc.NumParc_acd AS ParcelaProc,")
            Me.sql.AppendLine("				DadosProcParam.NumCimp_procpar,")
            ' Each row fills only the column of its own tax type and leaves the other three NULL;
            ' the SUM(ISNULL(...)) above then pivots them into one row per parent parcel. An open
            ' IRRF parcel of 100 with 5 added and 2 discounted yields ValIRRF 103.
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 0 THEN Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc END AS ValIRRF, ")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 2 THEN Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc END AS ValPIS,")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 3 THEN Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc END AS ValCOFINS, ")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 4 THEN Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.descParc_Proc END AS ValCSLL, ")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 0 THEN Parc_Proc.StatusParc_proc END AS StatusIRRF, ")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 2 THEN Parc_Proc.StatusParc_proc END AS StatusPIS,")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 3 THEN Parc_Proc.StatusParc_proc END AS StatusCOFINS, ")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 4 THEN Parc_Proc.StatusParc_proc END AS StatusCSLL")
            Me.sql.AppendLine("			FROM Dados_Proc ")
            Me.sql.AppendLine("			INNER JOIN Parc_Proc")
            Me.sql.AppendLine("				ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc ")
            Me.sql.AppendLine("				AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc")
            Me.sql.AppendLine("				AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc ")
            Me.sql.AppendLine("			INNER JOIN DadosProcParam	")
            Me.sql.AppendLine("				ON Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar")
            Me.sql.AppendLine("				AND Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar ")
            Me.sql.AppendLine("				AND Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar ")
            Me.sql.AppendLine("			INNER JOIN AcrescDesc_Proc ")
            Me.sql.AppendLine("				ON Parc_Proc.Empresa_proc = AcrescDesc_Proc.Empresa_acd")
            Me.sql.AppendLine("				AND Parc_Proc.Obra_Proc = AcrescDesc_Proc.Obra_acd")
            Me.sql.AppendLine("				AND Parc_Proc.Num_Proc = AcrescDesc_Proc.NumProcFilho_Acd")
            Me.sql.AppendLine("				AND Parc_Proc.NumParc_Proc = AcrescDesc_Proc.NumParcFilho_Acd ")
            ' Status 2 is excluded from open parcels because the second branch supplies paid
            ' parcels from ContasPagas. Only tax types 0, 2, 3 and 4 pass.
            Me.sql.AppendLine("			WHERE Dados_Proc.TipoDoc_Proc = 3 ")
            Me.sql.AppendLine("				AND Parc_proc.StatusParc_proc <> 2")
            Me.sql.AppendLine("				AND DadosProcParam.TipoImposto_ProcPar IN(0, 2, 3, 4) --0 - IRRF, 2 - PIS, 3 - COFINS, 4 - CSLL")
            ' UNION rather than UNION ALL, so a row identical in every column to another is kept
            ' only once.
            Me.sql.AppendLine("			UNION ")
            Me.sql.AppendLine("			SELECT AcrescDesc_Proc.Empresa_acd AS EmpresaProc, AcrescDesc_Proc.Obra_acd AS ObraProc, AcrescDesc_Proc.NumProc_acd AS Processo,")
            Me.sql.AppendLine("				AcrescDesc_Proc.NumParc_acd AS ParcelaProc, DadosProcParam.NumCimp_procpar,")
            ' Paid rows take the amount as ValorProc_Pag, the amount actually paid, which already
            ' includes additions and discounts. For example, 103 paid with 5 added and 2 discounted
            ' gives 103, just as an open row adds additions and subtracts discounts from ValorParc_Proc.
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 0 THEN ContasPagas.ValorProc_Pag END AS ValIRRF,")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 2 THEN ContasPagas.ValorProc_Pag END AS ValPIS, ")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 3 THEN ContasPagas.ValorProc_Pag END AS ValCOFINS,")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 4 THEN ContasPagas.ValorProc_Pag END AS ValCSLL,")
            ' Paid rows carry status 2 outright, so through MAX a tax with any paid row shows at
            ' least '2 - PAGO'; only status 3 from an open row ranks above it.
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 0 THEN 2 END AS StatusIRRF,")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 2 THEN 2 END AS StatusPIS, ")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 3 THEN 2 END AS StatusCOFINS, ")
            Me.sql.AppendLine("				CASE WHEN TipoImposto_ProcPar = 4 THEN 2 END AS StatusCSLL ")
            Me.sql.AppendLine("			FROM ContasPagas")
            Me.sql.AppendLine("			INNER JOIN DadosProcParam")
            Me.sql.AppendLine("				ON ContasPagas.Empresa_pag = DadosProcParam.Empresa_ProcPar")
            Me.sql.AppendLine("				AND ContasPagas.ObraProc_Pag = DadosProcParam.Obra_ProcPar ")
            Me.sql.AppendLine("				AND ContasPagas.NumProc_Pag = DadosProcParam.NumProc_ProcPar")
            Me.sql.AppendLine("			INNER JOIN AcrescDesc_Proc ")
            Me.sql.AppendLine("				ON ContasPagas.Empresa_pag = AcrescDesc_Proc.Empresa_acd ")
            Me.sql.AppendLine("				AND ContasPagas.ObraProc_Pag = AcrescDesc_Proc.Obra_acd")
            Me.sql.AppendLine("				AND ContasPagas.NumProc_Pag = AcrescDesc_Proc.NumProcFilho_Acd")
            Me.sql.AppendLine("				AND ContasPagas.NumParc_Pag = AcrescDesc_Proc.NumParcFilho_Acd")
            ' Paid rows are filtered on TipoProc_Pag with the same value 3 that the open branch
            ' requires of TipoDoc_Proc.
            Me.sql.AppendLine("			WHERE ContasPagas.TipoProc_Pag = 3")
            Me.sql.AppendLine("				AND DadosProcParam.TipoImposto_ProcPar IN(0, 2, 3, 4) --0 - IRRF, 2 - PIS, 3 - COFINS, 4 - CSLL")
            Me.sql.AppendLine("	) AS Processos")
            ' These inner joins drop any row whose NumCimp_procpar has no matching tax code and
            ' type; they also supply TipoImposto_imp for ValAgregadoProc.
            Me.sql.AppendLine("	INNER JOIN CodigoImposto")
            Me.sql.AppendLine("		ON CodigoImposto.Num_Cimp = Processos.NumCimp_procpar")
            Me.sql.AppendLine("	INNER JOIN TipoImposto")
            Me.sql.AppendLine("		ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp	 ")
            ' The statuses are aggregates at this level, so the inner query returns one row per
            ' company, work, process and parcel.
            Me.sql.AppendLine("	GROUP BY EmpresaProc, ObraProc, Processo, ParcelaProc")
            Me.sql.AppendLine(") AS ProcessoDesconto")
            ' The inner join keeps only parcels listed in the NFPagamento table; parcels absent
            ' from it produce no row in the result table.
            Me.sql.AppendLine(String.Format("INNER JOIN {0} AS NFPagamento", nomeTabelaNFPagamento))
            Me.sql.AppendLine("	ON NFPagamento.Empresa_nfe = ProcessoDesconto.EmpresaProc")
            Me.sql.AppendLine("	AND NFPagamento.Obra_Proc = ProcessoDesconto.ObraProc")
            Me.sql.AppendLine("	AND NFPagamento.Num_Proc = ProcessoDesconto.Processo ")
            Me.sql.AppendLine("	AND NFPagamento.NumParc_Proc = ProcessoDesconto.ParcelaProc")
            Me.sql.AppendLine("GROUP BY EmpresaProc, ObraProc, Processo, ParcelaProc, StatusIRRF,")
            Me.sql.AppendLine("	StatusPIS, StatusCOFINS, StatusCSLL")

            Try
                ' The ExecuteSql return value is stored in Me.result. If the call throws, the
                ' Catch rethrows it unchanged and Me.result keeps its earlier value.
                Me.result = nfBE.ExecuteSql(Me.sql.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Drops the table only when OBJECT_ID finds it in tempdb, so calling this for a table that
        ''' does not exist does nothing. The same name goes into the lookup and the DROP, so it is
        ''' meant for temporary names such as the #ProcessosImpostos default.
        ''' </summary>
        Public Sub DeletaTabelaTemporaria(nomeTabela As String)
            Dim nfBE As New NotasFiscaisEnt
            Dim sqlDropaTable As New Text.StringBuilder
            sqlDropaTable.AppendFormat("IF (OBJECT_ID('TempDB.dbo.{0}') IS NOT NULL) DROP TABLE {0}", nomeTabela)
            nfBE.ExecuteSql(sqlDropaTable.ToString, Nothing, CommandTypeEnum.adCmdText, 0)
        End Sub

        ''' <summary>
        ''' Returns the parcels of one process, identified by codigoEmpresa and numProcesso, that
        ''' appear in the temporary table, each with status, amounts, dates and supplier data. Rows
        ''' match on the process number directly, not through AcrescDesc_Proc as in the tax table
        ''' above. Both numbers are formatted into the SQL as integers, and an empty list comes back
        ''' when nothing matches.
        ''' </summary>
        Public Function BuscarDetalhamentoProcessosAuditoria(
            ByVal codigoEmpresa As Int32,
            ByVal numProcesso As Int32,
            Optional ByVal nomeTabelaTemporaria As String = "#NFPagamento") As IEnumerable(Of IProcessoAuditoria)
            Dim nfBE As New NotasFiscaisEnt
            Dim processos As New List(Of IProcessoAuditoria)

            Me.sql.Clear()
            Me.sql.AppendLine("SELECT NfPagamento.Empresa_proc, NfPagamento.Obra_Proc,")
            Me.sql.AppendLine("    NfPagamento.Num_Proc, NfPagamento.NumParc_Proc, Processos.StatusParc_proc,")
            Me.sql.AppendLine("    Processos.AcrescParc_Proc, Processos.descParc_Proc,")
            Me.sql.AppendLine("    Processos.ValorPago, Processos.ValorParcela,")
            Me.sql.AppendLine("    Processos.DtVencParc_Proc, Processos.DtPagParc_Proc,")
            Me.sql.AppendLine("    Processos.ValorPago, Processos.ValorParcela,")
            Me.sql.AppendLine("    Processos.CodForn_Proc, Pessoas.cpf_pes,")
            Me.sql.AppendLine("    Pessoas.nome_pes")
            Me.sql.AppendLine(String.Format("FROM {0} NfPagamento", nomeTabelaTemporaria))
            Me.sql.AppendLine("INNER JOIN (")
            Me.sql.AppendLine("                SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc,")
            Me.sql.AppendLine("                    Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc,")
            ' Open parcels get labels only for statuses 0, 1 and 3; any other status besides the
            ' excluded 2 leaves StatusParc_proc NULL.
            Me.sql.AppendLine("                    CASE Parc_Proc.StatusParc_proc")
            Me.sql.AppendLine("                        WHEN 0 THEN '0 - A PAGAR'")
            Me.sql.AppendLine("                        WHEN 1 THEN '1 - EMISSÃO'")
            Me.sql.AppendLine("                        WHEN 3 THEN '3 - EM BANCO'")
            Me.sql.AppendLine("                    END AS StatusParc_proc,")
            ' For open parcels ValorPago is the net amount and ValorParcela the gross amount: 100
            ' with 5 added and 2 discounted gives ValorPago 103 and ValorParcela 100.
            Me.sql.AppendLine("                    ((Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) - Parc_Proc.DescParc_Proc) AS ValorPago,")
            Me.sql.AppendLine("                    Parc_Proc.ValorParc_Proc AS ValorParcela,")
            Me.sql.AppendLine("                    Parc_Proc.descParc_Proc, Parc_Proc.AcrescParc_Proc,")
            Me.sql.AppendLine("                    Parc_Proc.DtVencParc_Proc, Parc_Proc.DtPagParc_Proc, Dados_Proc.CodForn_Proc")
            Me.sql.AppendLine("                FROM Parc_Proc")
            Me.sql.AppendLine("                INNER JOIN Dados_Proc")
            Me.sql.AppendLine("                    ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc")
            Me.sql.AppendLine("                    AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc")
            Me.sql.AppendLine("                    AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc")
            ' Unlike the tax table query, this branch has no document-type filter, so any open
            ' parcel of the process can appear.
            Me.sql.AppendLine("                WHERE Parc_Proc.StatusParc_proc <> 2")
            Me.sql.AppendLine("                UNION")
            ' UNION takes its column names from the first SELECT. Paid rows are therefore read
            ' below through names such as DtPagParc_Proc and descParc_Proc, even though they hold
            ' ContasPagas' DataPag_pag and descParc_Pag.
            Me.sql.AppendLine("                SELECT ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag,")
            Me.sql.AppendLine("                    ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag, '2 - PAGO' AS StatusParc_proc,")
            Me.sql.AppendLine("                    ContasPagas.ValorProc_Pag AS ValorPago,")
            ' Paid rows work the formula backwards: 103 paid with 2 discounted and 5 added gives
            ' ValorParcela 103 + 2 - 5 = 100, matching the open-row figures for the same parcel.
            Me.sql.AppendLine("                    ((ContasPagas.ValorProc_Pag + ContasPagas.descParc_Pag) - ContasPagas.AcrescParc_Pag) AS ValorParcela,")
            Me.sql.AppendLine("                    ContasPagas.descParc_Pag, ContasPagas.AcrescParc_Pag,")
            Me.sql.AppendLine("                    ContasPagas.DataVencParc_Pag, ContasPagas.DataPag_pag, ContasPagas.CodForn_Pag")
            Me.sql.AppendLine("                    FROM ContasPagas")
            Me.sql.AppendLine(") AS Processos")
            Me.sql.AppendLine("    ON NfPagamento.Empresa_proc = Processos.Empresa_proc")
            Me.sql.AppendLine("    AND NfPagamento.Obra_Proc = Processos.Obra_Proc")
            Me.sql.AppendLine("    AND NfPagamento.Num_Proc = Processos.Num_Proc")
            Me.sql.AppendLine("    AND NfPagamento.NumParc_Proc = Processos.NumParc_Proc")
            ' The LEFT JOIN keeps parcels whose supplier code has no Pessoas row; cpf_pes and
            ' nome_pes then come back NULL.
            Me.sql.AppendLine("LEFT JOIN Pessoas")
            Me.sql.AppendLine("   ON Processos.CodForn_Proc = Pessoas.cod_pes")
            Me.sql.AppendLine(String.Format("WHERE NfPagamento.Empresa_proc = {0}", codigoEmpresa))
            Me.sql.AppendLine(String.Format("   AND NfPagamento.Num_Proc = {0}", numProcesso))

            Try
                Me.result = nfBE.LoadSqlRecordset(Me.sql.ToString, Nothing, CommandTypeEnum.adCmdText)

                ' Reads the recordset forward until EOF and builds one ProcessoAuditoria per row;
                ' afterwards Me.result is left positioned at EOF.
                While Not Me.result.EOF
                    Dim processoAuditoria As IProcessoAuditoria = Nothing

                    ' Convert.ToString turns the DBNull of a missing Pessoas row into an empty
                    ' string, so the supplier name and CNPJ properties never receive DBNull.
                    processoAuditoria = New ProcessoAuditoria With {
                        .Empresa = Me.result.Fields("Empresa_proc").Value,
                        .Obra = Me.result.Fields("Obra_proc").Value,
                        .CNPJFornecedor = Convert.ToString(Me.result.Fields("cpf_pes").Value),
                        .CodigoFornecedor = Me.result.Fields("CodForn_Proc").Value,
                        .DataPagamento = If(IsDBNull(Me.result.Fields("DtPagParc_Proc").Value), Nothing, CDate(Me.result.Fields("DtPagParc_Proc").Value)),
                        .DataVencimento = Me.result.Fields("DtVencParc_Proc").Value,
                        .NomeFornecedor = Convert.ToString(Me.result.Fields("nome_pes").Value),
                        .Parcela = Me.result.Fields("NumParc_Proc").Value,
                        .Processo = Me.result.Fields("Num_Proc").Value,
                        .ValorAcrescimo = Me.result.Fields("AcrescParc_Proc").Value,
                        .ValorDesconto = Me.result.Fields("descParc_Proc").Value,
                        .ValorPago = Me.result.Fields("ValorPago").Value,
                        .ValorParcela = Me.result.Fields("ValorParcela").Value,
                        .StatusParcela = Me.result.Fields("StatusParc_proc").Value
                    }

                    processos.Add(processoAuditoria)

                    Me.result.MoveNext()
                End While
            Catch ex As Exception
                Throw
            End Try

            Return processos
        End Function
    End Class
End Namespace
