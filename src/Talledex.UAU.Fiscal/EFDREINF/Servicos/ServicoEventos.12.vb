' Reads the payable processes linked to one principal instalment and checks whether a REINF event
' still counts as unsent or pending. The audit lookup rebuilds the shared Me.sql builder. It joins
' still-open instalments from Parc_Proc with already-settled ones from ContasPagas. It keeps only
' rows whose principal instalment appears in a caller-supplied temporary table, and maps each row
' of Me.result into a ProcessoAuditoria. That table must already exist where the query runs, with
' Empresa_proc, Obra_Proc, Num_Proc and NumParc_Proc columns. The event check asks
' GerMonitorEventosReinf for the event and reads its Situacao_evtr.
Imports System.Text
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Interfaces
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Namespace EFDREINF.Servicos

    Partial Public Class ServicoEventos

#Region "Propriedades"

#End Region

#Region "UAU - Métodos"

        ''' <summary>
        ''' The principal is matched only through the rows of nomeTabelaTemporaria, so an instalment
        ''' that is absent from that table yields an empty list rather than an error.
        ''' </summary>
        Public Function BuscarDetalhamentoProcessosVinculadosAuditoria(codigoEmpresa As Integer,
                                                                       numProcessoPrincipal As Integer,
                                                                       numParcelaProcessoPrincipal As Integer,
                                                                       Optional nomeTabelaTemporaria As String = "#NFPagamento") As IEnumerable(Of IProcessoAuditoria)
            Dim ent As New NotasFiscaisEnt

            Dim lista As New List(Of IProcessoAuditoria)

            ' Me.sql is instance state, not a local, so text left over from an earlier build would
            ' otherwise end up in front of this statement.
            Me.sql.Clear()

            'Monta o SQL com Processos e Suas Parcelas Vinculadas
            Me.sql.AppendLine("SELECT ProcessosVinculados.EmpresaProc, ProcessosVinculados.ObraProc,")
            Me.sql.AppendLine("    ProcessosVinculados.ProcessoVinculado, ProcessosVinculados.ParcelaProcVinculado, ProcessosVinculados.StatusParc_proc,")
            Me.sql.AppendLine("    ProcessosVinculados.AcrescParc_Proc, ProcessosVinculados.descParc_Proc,")
            Me.sql.AppendLine("    ProcessosVinculados.ValorPago, ProcessosVinculados.ValorParcela,")
            Me.sql.AppendLine("    ProcessosVinculados.DtVencParc_Proc, ProcessosVinculados.DtPagParc_Proc,")
            ' Supplier CPF/CNPJ and name come from the LEFT JOIN on Pessoas further down, so they
            ' are NULL when CodForn_Proc has no matching Pessoas row.
            Me.sql.AppendLine("    ProcessosVinculados.CodForn_Proc, Pessoas.cpf_pes AS CPFCNPJFornecedor, Pessoas.nome_pes")
            Me.sql.AppendLine("FROM (")

            'Pega todos os Processos Vinculados a Nota Fiscal Principal a Pagar
            'Parte para consulta de processos com notas que não estão na Nota Fiscal Principal,
            '  mas estão vinculados as suas parcelas
            Me.sql.AppendLine("        SELECT Parc_Proc.Empresa_proc AS EmpresaProc, Parc_Proc.Obra_Proc AS ObraProc,")
            ' AcrescDesc_Proc pairs a principal instalment (NumProc_acd, NumParc_acd) with a child
            ' one (NumProcFilho_Acd, NumParcFilho_Acd); the join below matches on the child
            ' columns, so each row is a child instalment tagged with its principal.
            Me.sql.AppendLine("            AcrescDesc_Proc.NumProc_acd AS ProcessoPrincipal, AcrescDesc_Proc.NumProcFilho_Acd AS ProcessoVinculado,")
            Me.sql.AppendLine("            AcrescDesc_Proc.NumParc_acd AS ParcelaProcPrincipal, AcrescDesc_Proc.NumParcFilho_Acd AS ParcelaProcVinculado,")
            ' The CASE has no ELSE, so any status other than 0, 1 or 3 that passes the filter
            ' comes out as NULL.
            Me.sql.AppendLine("            CASE Parc_Proc.StatusParc_proc")
            Me.sql.AppendLine("                WHEN 0 THEN '0 - A PAGAR'")
            Me.sql.AppendLine("                WHEN 1 THEN '1 - EMISSÃO'")
            Me.sql.AppendLine("                WHEN 3 THEN '3 - EM BANCO'")
            Me.sql.AppendLine("            END AS StatusParc_proc,")
            ' Amount due on an open instalment, for example ValorParc 1000, Acresc 50 and Desc 20
            ' give 1000 + 50 - 20 = 1030.
            Me.sql.AppendLine("            ((Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) - Parc_Proc.DescParc_Proc) AS ValorPago,")
            Me.sql.AppendLine("            Parc_Proc.ValorParc_Proc AS ValorParcela, Parc_Proc.descParc_Proc, Parc_Proc.AcrescParc_Proc,")
            Me.sql.AppendLine("            Parc_Proc.DtVencParc_Proc, Parc_Proc.DtPagParc_Proc, Dados_Proc.CodForn_Proc")
            Me.sql.AppendLine("        FROM Parc_Proc")
            Me.sql.AppendLine("        INNER JOIN Dados_Proc")
            Me.sql.AppendLine("            ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc")
            Me.sql.AppendLine("            AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc")
            Me.sql.AppendLine("            AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc")
            Me.sql.AppendLine("        INNER JOIN DadosProcParam")
            Me.sql.AppendLine("            ON Parc_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar")
            Me.sql.AppendLine("            AND Parc_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar")
            Me.sql.AppendLine("            AND Parc_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar")
            Me.sql.AppendLine("        INNER JOIN AcrescDesc_Proc")
            Me.sql.AppendLine("            ON Parc_Proc.Empresa_proc = AcrescDesc_Proc.Empresa_acd")
            Me.sql.AppendLine("            AND Parc_Proc.Obra_Proc = AcrescDesc_Proc.Obra_acd")
            Me.sql.AppendLine("            AND Parc_Proc.Num_Proc = AcrescDesc_Proc.NumProcFilho_Acd")
            Me.sql.AppendLine("            AND Parc_Proc.NumParc_Proc = AcrescDesc_Proc.NumParcFilho_Acd")
            ' Both branches keep only type 3, here through Dados_Proc.TipoDoc_Proc and below
            ' through ContasPagas.TipoProc_Pag, so the two halves select the same kind of record.
            Me.sql.AppendLine("        WHERE Dados_Proc.TipoDoc_Proc = 3")
            ' Status 2 is left out here; settled instalments come from ContasPagas in the second
            ' branch, which labels them '2 - PAGO'.
            Me.sql.AppendLine("            AND Parc_proc.StatusParc_proc <> 2")
            Me.sql.AppendLine("            AND DadosProcParam.TipoImposto_ProcPar IN(0, 2, 3, 4) --0 - IRRF, 2 - PIS, 3 - COFINS, 4 - CSLL")

            'Realiza Union
            'Parte de envio para Pagamentos com notas vinculadas em Outras Notas Fiscais anteriormente pagas
            'Isso ocorre quando uma Nota Fiscal a Pagar possui uma nota fiscal de Saída anexada, mas que seu valor é inferior ao valor da Nota Fiscal de Entrada,
            '  sendo necessário utilizar uma nova Nota de Saída para pagar a diferença
            Me.sql.AppendLine("        UNION")
            ' UNION aligns columns by position, not by alias, so this SELECT must keep the same
            ' column order and compatible types as the first; UNION also drops rows that are
            ' identical in both halves.
            Me.sql.AppendLine("        SELECT ContasPagas.Empresa_pag AS EmpresaProc, ContasPagas.ObraProc_Pag AS ObraProc,")
            Me.sql.AppendLine("            AcrescDesc_Proc.NumProc_acd AS ProcessoPrincipal, AcrescDesc_Proc.NumProcFilho_Acd AS ProcessoVinculado,")
            Me.sql.AppendLine("            AcrescDesc_Proc.NumParc_acd AS ParcelaProcPrincipal, AcrescDesc_Proc.NumParcFilho_Acd AS ParcelaProcVinculado,")
            ' ContasPagas holds the amount actually paid, so ValorPago is read directly and the
            ' instalment value is derived back: paid 1030, desc 20 and acresc 50 give 1030 + 20 -
            ' 50 = 1000, the reverse of the first branch.
            Me.sql.AppendLine("            '2 - PAGO' AS StatusParc_proc, ContasPagas.ValorProc_Pag AS ValorPago,")
            Me.sql.AppendLine("            ((ContasPagas.ValorProc_Pag + ContasPagas.descParc_Pag) - ContasPagas.AcrescParc_Pag) AS ValorParcela,")
            Me.sql.AppendLine("            ContasPagas.descParc_Pag, ContasPagas.AcrescParc_Pag,")
            Me.sql.AppendLine("            ContasPagas.DataVencParc_Pag, ContasPagas.DataPag_pag, ContasPagas.CodForn_Pag")
            Me.sql.AppendLine("        FROM ContasPagas")
            Me.sql.AppendLine("        INNER JOIN DadosProcParam")
            Me.sql.AppendLine("            ON ContasPagas.Empresa_pag = DadosProcParam.Empresa_ProcPar")
            Me.sql.AppendLine("            AND ContasPagas.ObraProc_Pag = DadosProcParam.Obra_ProcPar")
            Me.sql.AppendLine("            AND ContasPagas.NumProc_Pag = DadosProcParam.NumProc_ProcPar")
            Me.sql.AppendLine("        INNER JOIN AcrescDesc_Proc")
            Me.sql.AppendLine("            ON ContasPagas.Empresa_pag = AcrescDesc_Proc.Empresa_acd")
            Me.sql.AppendLine("            AND ContasPagas.ObraProc_Pag = AcrescDesc_Proc.Obra_acd")
            Me.sql.AppendLine("            AND ContasPagas.NumProc_Pag = AcrescDesc_Proc.NumProcFilho_Acd")
            Me.sql.AppendLine("            AND ContasPagas.NumParc_Pag = AcrescDesc_Proc.NumParcFilho_Acd")
            Me.sql.AppendLine("        WHERE ContasPagas.TipoProc_Pag = 3")
            Me.sql.AppendLine("            AND DadosProcParam.TipoImposto_ProcPar IN(0, 2, 3, 4) --0 - IRRF, 2 - PIS, 3 - COFINS, 4 - CSLL")

            Me.sql.AppendLine(") AS ProcessosVinculados")

            'Somente nota fiscais que foram consultadas para exportar para EFDREINF
            Me.sql.AppendLine(String.Format("INNER JOIN {0} AS NFPagamento", nomeTabelaTemporaria))
            ' The join uses the principal columns, so the temporary table limits which principals
            ' count, while the child columns surface as ProcessoVinculado and
            ' ParcelaProcVinculado.
            Me.sql.AppendLine("    ON ProcessosVinculados.EmpresaProc = NFPagamento.Empresa_proc")
            Me.sql.AppendLine("    AND ProcessosVinculados.ObraProc = NFPagamento.Obra_Proc")
            Me.sql.AppendLine("    AND ProcessosVinculados.ProcessoPrincipal = NFPagamento.Num_Proc")
            Me.sql.AppendLine("    AND ProcessosVinculados.ParcelaProcPrincipal = NFPagamento.NumParc_Proc")
            Me.sql.AppendLine("LEFT JOIN Pessoas")
            Me.sql.AppendLine("    ON ProcessosVinculados.CodForn_Proc = Pessoas.cod_pes")

            'Filtra pela Empresa do Processo
            Me.sql.AppendLine(String.Format("WHERE NFPagamento.Empresa_proc = {0}", codigoEmpresa))

            'Filtra pelo Processo
            Me.sql.AppendLine(String.Format("   AND NFPagamento.Num_Proc = {0}", numProcessoPrincipal))

            'Filtra pela Parcela do Processo
            Me.sql.AppendLine(String.Format("   AND NFPagamento.NumParc_proc = {0}", numParcelaProcessoPrincipal))

            ' All values are already formatted into the SQL text, so the query is sent as plain
            ' command text with Nothing for parameters.
            Try
                'Carrega a Query
                Me.result = ent.LoadSqlRecordset(Me.sql.ToString, Nothing, CommandTypeEnum.adCmdText)
                ' Walks the recordset forward once; an empty result has EOF true at once and the
                ' method returns an empty list.
                While Not Me.result.EOF

                    Dim processoAuditoria As IProcessoAuditoria = Nothing

                    ' CPFCNPJFornecedor and nome_pes use Convert.ToString, which turns the DBNull
                    ' of an unmatched Pessoas row into an empty string. A null DtPagParc_Proc
                    ' becomes Nothing, which is the default Date because the If operator here is
                    ' typed as Date. The other fields are converted directly.
                    processoAuditoria = New ProcessoAuditoria With {
                        .Empresa = CInt(Me.result.Fields("EmpresaProc").Value),
                        .Obra = CStr(Me.result.Fields("ObraProc").Value),
                        .CNPJFornecedor = Convert.ToString(Me.result.Fields("CPFCNPJFornecedor").Value),
                        .CodigoFornecedor = CInt(Me.result.Fields("CodForn_Proc").Value),
                        .DataPagamento = If(IsDBNull(Me.result.Fields("DtPagParc_Proc").Value), Nothing, CDate(Me.result.Fields("DtPagParc_Proc").Value)),
                        .DataVencimento = CDate(Me.result.Fields("DtVencParc_Proc").Value),
                        .NomeFornecedor = Convert.ToString(Me.result.Fields("nome_pes").Value),
                        .Parcela = CInt(Me.result.Fields("ParcelaProcVinculado").Value),
                        .Processo = CInt(Me.result.Fields("ProcessoVinculado").Value),
                        .ValorAcrescimo = CDec(Me.result.Fields("AcrescParc_Proc").Value),
                        .ValorDesconto = CDec(Me.result.Fields("descParc_Proc").Value),
                        .ValorPago = CDec(Me.result.Fields("ValorPago").Value),
                        .ValorParcela = CDec(Me.result.Fields("ValorParcela").Value),
                        .StatusParcela = CStr(Me.result.Fields("StatusParc_proc").Value)
                    }

                    lista.Add(processoAuditoria)

                    ' Without MoveNext the loop would never reach EOF.
                    Me.result.MoveNext()
                End While

            Catch ex As Exception

                ' Throw without an argument rethrows the same exception with its stack trace;
                ' nothing is logged or wrapped here.
                Throw

            End Try

            Return lista

        End Function

        ''' <summary>
        ''' Returns True when the event number has no record in the REINF monitor, or when its
        ''' Situacao_evtr is 0 or 2; any other situation returns False.
        ''' </summary>
        Public Function EventoEstaNaoEnviadoOuPendente(numeroEvento As Long) As Boolean
            Dim gerenciaMonitorEventosReinf As New GerMonitorEventosReinf
            ' This instance is replaced by the lookup result; only the returned object is
            ' inspected.
            Dim eventoREINF As New EventoREINF

            Try
                ' numeroEvento is narrowed with CInt, so a Long outside the Integer range raises
                ' OverflowException before the lookup runs.
                eventoREINF = gerenciaMonitorEventosReinf.ConsultarEventoPorNumeroEvento(CInt(numeroEvento))

                If eventoREINF.RowCount = 0 Then
                    'Caso não existe quer dizer que ainda não foi enviado
                    Return True
                End If

                Return eventoREINF.Situacao_evtr = 0 Or eventoREINF.Situacao_evtr = 2
            Catch ex As Exception
                ' As above, the exception is rethrown unchanged, including an OverflowException
                ' from the CInt narrowing.
                Throw
            End Try

        End Function

#End Region


    End Class

End Namespace
