' Builds and runs two nearly identical SQL audit queries. Each lists incoming fiscal notes with
' their payment process, compares the IRRF, PIS, COFINS, CSLL and agregado amounts summed from the
' note rows against the amounts totalled for the linked process, and attaches the note's REINF
' event data. Both methods read two temporary tables that the caller has already created and
' filled: one holds note-and-payment rows and the other holds per-process tax rows. They join
' these to NotasFiscaisEntEndereco, EventoREINF/LoteEventoREINF and the SPED PIS/COFINS group
' configuration, then pass the finished text to NotasFiscaisEnt.LoadSqlRecordset. The methods
' differ only in the event code they match, R4010 or R4020. Both log any exception under "REINF"
' and return Nothing instead of throwing.
Imports System.Text
Imports System.Xml.Serialization
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.COMM.Classes
Imports Talledex.UAU.Fiscal.COMM.Interfaces
Imports Talledex.UAU.Fiscal.COMM.Tipos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Geracao
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Fiscal.EFDREINF.Infra
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Repositorio

Namespace EFDREINF.Gerenciadoras
Partial Public Class GerEventosEFDReinf
    Implements IDisposable

#Region "Métodos Públicos"

#Region "Consultas com Preparação do Dataset - Geração"

    ''' <summary>
    ''' Returns one row per group of note-payment rows that share note, process, payee, payment
    ''' date, establishment CNPJ and linked-process totals, with R4010 event data attached when it
    ''' qualifies. The two optional names are inserted verbatim into FROM clauses, so they must name
    ''' tables that exist where the query runs, by default the SQL Server temp tables #NFpagamento
    ''' and #ProcessosImpostos. dadosEvento is read only for the linked-entity filter near the end.
    ''' </summary>
    Public Function ConsultarEventoREINFR4010 _
        (dadosEvento As DadosBaseEvento,
         Optional nomeTabelaNFDados As String = "#NFpagamento",
         Optional nomeTabelaImpostos As String = "#ProcessosImpostos") _
         As UAUADODB.Recordset

        'Declaração de Variáveis
        Dim sSql As New StringBuilder
        ' Serves only as the executor of the finished text through LoadSqlRecordset; no other
        ' member of it is used here.
        Dim bus As New NotasFiscaisEnt


        Try
            sSql.Clear()
            ' The outer SELECT renames Auditoria columns to the names consumers read, such as
            ' nrInscEstab, numDocto and dtEmissaoNF. A null series becomes 0 and a null note total
            ' becomes 0 in vlrDocumento, while event, SCP and process columns stay NULL whenever
            ' their LEFT JOINs find nothing.
            sSql.AppendLine("SELECT Auditoria.Empresa_nfe, Auditoria.Obra_nfe, Auditoria.CNPJ_nfee AS nrInscEstab,")
            sSql.AppendLine("	ISNULL(Auditoria.Serie_nfe, 0) AS serie, Auditoria.Especie_nfe AS especieNF, Auditoria.NumNfAux_nfe AS numDocto,")
            sSql.AppendLine("	Auditoria.DataEmis_nfe AS dtEmissaoNF, Auditoria.DataSaiEnt_nfe AS dtEntradaNF,")
            sSql.AppendLine("	Auditoria.CodPes_nfe AS fornecedor, Auditoria.NomeBeneficiario AS nomeFornecedor,")
            sSql.AppendLine("	Auditoria.Beneficiario AS cnpjFornecedor, EventoReinf.NumEvento_evtrnf, EventoREINF.ReciboEntrega_evtr,")
            sSql.AppendLine("	Auditoria.Num_Proc AS Processo, EventoREINF.Situacao_evtr as Situacao, EventoREINF.DataEnvio AS DataEnvio,")
            sSql.AppendLine("	Auditoria.Status_nfe AS StatusNF, Auditoria.NatRend, Auditoria.StatusParc_proc AS StatusProc,")
            ' nrInscSCP comes from the linked-entity subquery, which excludes the company in
            ' dadosEvento, so notes of that company always get NULL here.
            sSql.AppendLine("	Auditoria.Descr_tnrr, Auditoria.DataPagamento, tabEntidadesLigadas.IdentificadorSCP_efisc AS nrInscSCP,")
            sSql.AppendLine("	Auditoria.ValorPagamentoIR, Auditoria.ValorPagamentoPCC, ISNULL(Auditoria.ValorTotNota_nfe, 0) AS vlrDocumento,")
            sSql.AppendLine("	--IRRF")
            sSql.AppendLine("	Auditoria.StatusIRRF, Auditoria.ValBaseIRRF, Auditoria.ValIRRFDoc, Auditoria.ValIRRFProc, Auditoria.ValDifIRRF, ")
            sSql.AppendLine("	--PIS")
            sSql.AppendLine("	Auditoria.StatusPIS, Auditoria.ValBasePIS, Auditoria.ValPISDoc, Auditoria.ValPISProc, Auditoria.ValDifPIS,")
            sSql.AppendLine("	--COFINS")
            sSql.AppendLine("	Auditoria.StatusCOFINS, Auditoria.ValBaseCOFINS, Auditoria.ValCOFINSDoc, Auditoria.ValCOFINSProc, Auditoria.ValDifCOFINS,")
            sSql.AppendLine("	--CSLL")
            sSql.AppendLine("	Auditoria.StatusCSLL, Auditoria.ValBaseCSLL, Auditoria.ValCSLLDoc, Auditoria.ValCSLLProc, Auditoria.ValDifCSLL,")
            sSql.AppendLine("	--AGREGADO")
            sSql.AppendLine("	Auditoria.BaseAgregado, Auditoria.ValAgregadoDoc, Auditoria.ValAgregadoProc, Auditoria.ValDifAgregado")
            sSql.AppendLine("FROM (")
            ' Auditoria folds the rows of the note table into one per combination of the grouped
            ' columns, adding up each payment amount and each document base and tax across the
            ' folded rows.
            sSql.AppendLine("		SELECT NFPagamento.Empresa_proc, NFPagamento.Obra_Proc, Estabelecimento.CNPJ_nfee,")
            sSql.AppendLine("			NFPagamento.Num_Proc, NFPagamento.DataEmis_nfe, NFPagamento.Descr_tnrr, NFPagamento.Status_nfe,")
            sSql.AppendLine("			NFPagamento.ValorTotNota_nfe, NFPagamento.DataSaiEnt_nfe, NFPagamento.NumNfAux_nfe,")
            sSql.AppendLine("			NFPagamento.Especie_nfe, NFPagamento.Serie_nfe, NFPagamento.EmpresaEscr_nfe,")
            sSql.AppendLine("			NFPagamento.CodigoTtsr_nfe, NFPagamento.NatRend, NFPagamento.Tipo,")
            sSql.AppendLine("            NFPagamento.Beneficiario, NFPagamento.NomeBeneficiario, NFPagamento.DataPagamento,")
            sSql.AppendLine("            NFPagamento.Obra_nfe, NFPagamento.Empresa_nfe, NFPagamento.Num_nfe,")
            sSql.AppendLine("            NFPagamento.CodPes_nfe, NFPagamento.StatusParc_proc,")
            ' Sums are rounded to two decimals only after adding, so rows of 10.004 and 10.004
            ' give 20.008 and then 20.01, not 10.00 plus 10.00.
            sSql.AppendLine("            ROUND(SUM(NFPagamento.ValorPagamentoIR), 2) AS ValorPagamentoIR,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.ValorPagamentoPCC), 2) AS ValorPagamentoPCC,")
            'IRRF
            sSql.AppendLine("            ProcVinculados.StatusIRRF,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.baseIRRFDoc), 2) AS ValBaseIRRF,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrIRRFDoc), 2) AS ValIRRFDoc,")
            sSql.AppendLine("            ProcVinculados.ValIRRFProc,")
            ' The difference subtracts the process amount from the unrounded document sum and
            ' rounds once. For example, document rows of 150.004 and 49.999 give 200.003; minus a
            ' process value of 180.00 that is 20.003, stored as 20.00. When no ProcVinculados row
            ' matched, ValIRRFProc is NULL and so is ValDifIRRF.
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrIRRFDoc) - ProcVinculados.ValIRRFProc), 2) AS ValDifIRRF,")
            'PIS
            sSql.AppendLine("            ProcVinculados.StatusPIS,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.basePISDoc), 2) AS ValBasePIS,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrPISDoc), 2) AS ValPISDoc,")
            sSql.AppendLine("            ProcVinculados.ValPISProc,")
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrPISDoc) - ValPISProc), 2) AS ValDifPIS,")
            'COFINS
            sSql.AppendLine("            ProcVinculados.StatusCOFINS,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.baseCOFINSDoc), 2) As ValBaseCOFINS,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrCOFINSDoc), 2) AS ValCOFINSDoc,")
            sSql.AppendLine("            ProcVinculados.ValCOFINSProc,           ")
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrCOFINSDoc) - ProcVinculados.ValCOFINSProc), 2) AS ValDifCOFINS,")
            'CSLL
            sSql.AppendLine("            ProcVinculados.StatusCSLL,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.baseCSLLDoc), 2) AS ValBaseCSLL,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrCSLLDoc), 2) AS ValCSLLDoc,")
            sSql.AppendLine("            ProcVinculados.ValCSLLProc,")
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrCSLLDoc) - ProcVinculados.ValCSLLProc), 2) AS ValDifCSLL,")
            'Agregado
            sSql.AppendLine("            ROUND(SUM(NFPagamento.baseAgregadoDoc), 2) AS BaseAgregado,")
            ' Agregado has no status column, so only its amounts come from ProcVinculados, unlike
            ' the four taxes above.
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrAgregadoDoc), 2) AS ValAgregadoDoc,")
            sSql.AppendLine("            ProcVinculados.ValAgregadoProc,")
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrAgregadoDoc) - ProcVinculados.ValAgregadoProc), 2) AS ValDifAgregado")
            'Tabela temporária com a nota e pagamento (apenas IRRF)
            sSql.AppendLine($"		FROM {nomeTabelaNFDados} AS NFPagamento")

            'Inner para pegar os valores dos impostos (IRRF declarado, PIS declarado, COFINS declarado, CSLL declarado)
            sSql.AppendLine("        LEFT JOIN (")

            'Busca os valores e os status calculados para o Processo Vinculado
            '--------------------------------------------------------------------------------------------------
            sSql.AppendLine("		    SELECT DISTINCT Valores.EmpresaProc, Valores.ObraProc, Valores.Processo,")

            'Status
            sSql.AppendLine("			    StatusProc.StatusIRRF, StatusProc.StatusPIS, StatusProc.StatusCOFINS,")
            sSql.AppendLine("			    StatusProc.StatusCSLL, Valores.ValIRRFProc, Valores.ValPISProc,")
            sSql.AppendLine("			    Valores.ValCOFINSProc, Valores.ValCSLLProc, Valores.ValAgregadoProc")
            ' The inner Valores totals the tax rows per EmpresaProc, ObraProc and Processo, so
            ' each process contributes one set of amounts however many rows it has in the table.
            sSql.AppendLine("		    FROM (")
            sSql.AppendLine("			    SELECT Valores.EmpresaProc, Valores.ObraProc, Valores.Processo,")

            'Calculados
            sSql.AppendLine("				    ROUND(SUM(Valores.ValIRRFProc), 2) AS ValIRRFProc,")
            sSql.AppendLine("				    ROUND(SUM(Valores.ValPISProc), 2) AS ValPISProc,")
            sSql.AppendLine("				    ROUND(SUM(Valores.ValCOFINSProc), 2) AS ValCOFINSProc,")
            sSql.AppendLine("				    ROUND(SUM(Valores.ValCSLLProc), 2) AS ValCSLLProc,")
            sSql.AppendLine("				    ROUND(SUM(Valores.ValAgregadoProc), 2) AS ValAgregadoProc")

            'Tabela temporária com os Impostos de Processos Vinculados
            sSql.AppendLine($"			    FROM {nomeTabelaImpostos} AS Valores")
            ' These grouping keys are the same three keys used to join StatusProc and NFPagamento
            ' below; a process's totals are only kept whole if all three joins use this same key
            ' set.
            sSql.AppendLine("			    GROUP BY EmpresaProc, ObraProc, Processo")
            sSql.AppendLine("		    ) Valores")
            ' Joining the totals back to every raw row of the same table brings in the
            ' non-aggregated status columns, giving one joined row per raw row of the process. The
            ' DISTINCT above folds these into one row per distinct status combination. Without it,
            ' each note row would meet N copies and the outer SUMs would be multiplied by N.
            sSql.AppendLine($"		    INNER JOIN {nomeTabelaImpostos} AS StatusProc")
            sSql.AppendLine("			    ON StatusProc.EmpresaProc = Valores.EmpresaProc")
            sSql.AppendLine("				AND StatusProc.ObraProc = Valores.ObraProc")
            sSql.AppendLine("				AND StatusProc.Processo = Valores.Processo")
            sSql.AppendLine("	    ) AS ProcVinculados")
            '--------------------------------------------------------------------------------------------------

            sSql.AppendLine("		    ON NFPagamento.Empresa_nfe = ProcVinculados.EmpresaProc")
            ' Matching uses the note's company (Empresa_nfe) but the process's obra (Obra_Proc)
            ' and process number. A note row with no matching process keeps its document sums and
            ' gets NULL process values, statuses and differences.
            sSql.AppendLine("		    AND NFPagamento.Obra_Proc = ProcVinculados.ObraProc")
            sSql.AppendLine("		    AND NFPagamento.Num_Proc = ProcVinculados.Processo")

            'Inner para buscar o CNPJ de Estabelecimento do Cadastro do Tomador
            sSql.AppendLine("	    INNER JOIN NotasFiscaisEntEndereco As Estabelecimento")
            ' Because this is an INNER JOIN, any note without a NotasFiscaisEntEndereco row having
            ' Tipo_nfee = 1 is dropped. Several such rows for one note give one Auditoria row per
            ' distinct CNPJ_nfee, since that column is grouped.
            sSql.AppendLine("		    ON Estabelecimento.NumNfe_nfee = NFPagamento.Num_nfe")
            sSql.AppendLine("            AND Estabelecimento.Empresa_nfee = NFPagamento.Empresa_nfe")
            sSql.AppendLine("            AND Estabelecimento.Tipo_nfee = 1")

            'Agrupamento para remover linhas duplicadas de Processo Vinculado
            sSql.AppendLine("	    GROUP BY Empresa_proc, Obra_Proc, Estabelecimento.CNPJ_Nfee, Num_Proc, DataEmis_nfe, Descr_tnrr, Status_nfe,")
            sSql.AppendLine("		    ValorTotNota_nfe, DataSaiEnt_nfe, NumNfAux_nfe, Especie_nfe, Serie_nfe, EmpresaEscr_nfe,")
            sSql.AppendLine("		    CodigoTtsr_nfe, NatRend, Tipo, Beneficiario, NomeBeneficiario, DataPagamento,")
            sSql.AppendLine("		    Obra_nfe, Empresa_nfe, Num_nfe, CodPes_nfe, StatusParc_proc,")
            sSql.AppendLine("		    ProcVinculados.ValIRRFProc, ProcVinculados.ValPISProc, ProcVinculados.ValCOFINSProc,")
            sSql.AppendLine("		    ProcVinculados.ValCSLLProc, ProcVinculados.ValAgregadoProc,")
            sSql.AppendLine("		    ProcVinculados.StatusIRRF, ProcVinculados.StatusPIS,")
            sSql.AppendLine("		    ProcVinculados.StatusCOFINS, ProcVinculados.StatusCSLL")

            ' Auditoria is the required source; the three joins that follow are LEFT JOINs and
            ' never drop note rows, though any of them that matches more than once repeats the
            ' row.
            sSql.AppendLine(") AS Auditoria")

            'Busca o número do último evento processado para o Contribuinte - Inner para buscar apenas as NFs em que é necessário processar o evento de novo
            sSql.AppendLine("LEFT JOIN (")
            '-------------------------------------------------------------------------------------------------------------------------------------------------------
            sSql.AppendLine("            SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr,")
            sSql.AppendLine(" 		        ReciboEntrega_evtr,  LoteEventoREINF.DataEnvio_loevtr AS DataEnvio   ")
            sSql.AppendLine("            FROM EventoREINF")
            sSql.AppendLine("            INNER JOIN ( ")
            ' The maximum event number is taken over every event linked to the note before the
            ' R4010 filter is applied. A note therefore shows event data only when its
            ' highest-numbered linked event is an R4010; otherwise the event columns come back
            ' NULL.
            sSql.AppendLine("      		                SELECT EmpresaNF_evtrnf, NumNF_evtrnf, MAX(NumEvento_evtrnf) As NumEvento_evtrnf ")
            sSql.AppendLine("      		                FROM EventoREINFNotaFiscalEntrada")
            sSql.AppendLine("      		                GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf ")
            sSql.AppendLine("            ) As EventoREINFNotaFiscalEntrada")
            sSql.AppendLine("                ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr")
            sSql.AppendLine("            LEFT JOIN LoteEventoREINF")
            ' Events that belong to no lot are kept and carry a NULL DataEnvio.
            sSql.AppendLine("                ON LoteEventoREINF.NumLote_loevtr = EventoREINF.NumLote_evtr")
            ' This literal is the only point where the query differs from
            ' ConsultarEventoREINFR4020.
            sSql.AppendLine("            WHERE EventoREINF.CodEvento_evtr = 'R4010'")
            '-------------------------------------------------------------------------------------------------------------------------------------------------------
            sSql.AppendLine(") As EventoReinf")
            ' A note without a qualifying event still appears, with NULL NumEvento_evtrnf,
            ' ReciboEntrega_evtr, Situacao and DataEnvio.
            sSql.AppendLine("    ON Auditoria.Num_nfe = EventoReinf.NumNF_evtrnf")
            sSql.AppendLine("    AND Auditoria.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf")

            'Inner para selecionar a(s) Empresa(s) Vinculadas (Pela configuração do SPED PIS/COFINS)
            sSql.AppendLine("LEFT JOIN (")
            ' Lists the companies of the given SPED PIS/COFINS configuration whose group entry has
            ' Tipo_spcg = 1, only when the configuration's NaturezaJuridica_cspc is '03', each
            ' with its IdentificadorSCP_efisc.
            sSql.AppendLine("			SELECT SPEDPisCofinsGrupo.Empresa_spcg, EmpFiscal.IdentificadorSCP_efisc")
            sSql.AppendLine("			FROM ConfigSPEDPisCofins")
            sSql.AppendLine("			INNER JOIN SPEDPisCofinsGrupo")
            sSql.AppendLine("				ON ConfigSPEDPisCofins.Num_cspc = SPEDPisCofinsGrupo.NumCspc_spcg")
            sSql.AppendLine("			INNER JOIN EmpFiscal")
            sSql.AppendLine("				ON SPEDPisCofinsGrupo.Empresa_spcg = EmpFiscal.Empresa_efisc")
            ' CodigoConfiguracaoSPED and CodigoEmpresa are placed into the text unquoted, so the
            ' statement only parses when their text forms are valid SQL expressions such as plain
            ' numbers. Any exception raised from a value that is not a valid expression is handled
            ' by the Catch below.
            sSql.AppendLine($"			WHERE ConfigSPEDPisCofins.Num_cspc = {dadosEvento.CodigoConfiguracaoSPED}")
            sSql.AppendLine("				AND ConfigSPEDPisCofins.NaturezaJuridica_cspc = '03'")
            ' Excluding the event's own company means only the other companies of the group
            ' receive an SCP identifier.
            sSql.AppendLine($"				AND SPEDPisCofinsGrupo.Empresa_spcg <> {dadosEvento.CodigoEmpresa}")
            sSql.AppendLine("				AND SPEDPisCofinsGrupo.Tipo_spcg = 1")
            sSql.AppendLine(") AS tabEntidadesLigadas")
            ' A company that appears in more than one matching group row would repeat each of its
            ' note rows.
            sSql.AppendLine("    ON Auditoria.Empresa_nfe = tabEntidadesLigadas.Empresa_spcg")

            'Executar a query no banco e retornar os dados encontrados
            Return bus.LoadSqlRecordset(sSql.ToString)
        Catch ex As Exception
            ' Failures from building or running the query are logged under the "REINF" category
            ' and turned into a Nothing result, so callers must test for Nothing before reading
            ' the recordset.
            UAUInfra.UAULogger.LogError(ex, "REINF")
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Runs the same query as ConsultarEventoREINFR4010, except that the event subquery keeps only
    ''' 'R4020' events. The event columns therefore describe R4020 data, and the temporary-table
    ''' parameters carry the same requirements.
    ''' </summary>
    Public Function ConsultarEventoREINFR4020 _
        (dadosEvento As DadosBaseEvento,
         Optional nomeTabelaNFDados As String = "#NFpagamento",
         Optional nomeTabelaImpostos As String = "#ProcessosImpostos") _
         As UAUADODB.Recordset

        'Declaração de Variáveis
        Dim sSql As New StringBuilder
        ' Used only to run the finished text through LoadSqlRecordset.
        Dim bus As New NotasFiscaisEnt

        Try
            sSql.Clear()
            ' The column list and aliases match the R4010 query one for one, so both methods
            ' return the same recordset shape.
            sSql.AppendLine("SELECT Auditoria.Empresa_nfe, Auditoria.Obra_nfe, Auditoria.CNPJ_nfee AS nrInscEstab,")
            sSql.AppendLine("	ISNULL(Auditoria.Serie_nfe, 0) AS serie, Auditoria.Especie_nfe AS especieNF, Auditoria.NumNfAux_nfe AS numDocto,")
            sSql.AppendLine("	Auditoria.DataEmis_nfe AS dtEmissaoNF, Auditoria.DataSaiEnt_nfe AS dtEntradaNF,")
            sSql.AppendLine("	Auditoria.CodPes_nfe AS fornecedor, Auditoria.NomeBeneficiario AS nomeFornecedor,")
            sSql.AppendLine("	Auditoria.Beneficiario AS cnpjFornecedor, EventoReinf.NumEvento_evtrnf, EventoREINF.ReciboEntrega_evtr,")
            sSql.AppendLine("	Auditoria.Num_Proc AS Processo, EventoREINF.Situacao_evtr as Situacao, EventoREINF.DataEnvio AS DataEnvio,")
            sSql.AppendLine("	Auditoria.Status_nfe AS StatusNF, Auditoria.NatRend, Auditoria.StatusParc_proc AS StatusProc,")
            sSql.AppendLine("	Auditoria.Descr_tnrr, Auditoria.DataPagamento, tabEntidadesLigadas.IdentificadorSCP_efisc AS nrInscSCP,")
            sSql.AppendLine("	Auditoria.ValorPagamentoIR, Auditoria.ValorPagamentoPCC, ISNULL(Auditoria.ValorTotNota_nfe, 0) AS vlrDocumento,")
            sSql.AppendLine("	--IRRF")
            sSql.AppendLine("	Auditoria.StatusIRRF, Auditoria.ValBaseIRRF, Auditoria.ValIRRFDoc, Auditoria.ValIRRFProc, Auditoria.ValDifIRRF, ")
            sSql.AppendLine("	--PIS")
            sSql.AppendLine("	Auditoria.StatusPIS, Auditoria.ValBasePIS, Auditoria.ValPISDoc, Auditoria.ValPISProc, Auditoria.ValDifPIS,")
            sSql.AppendLine("	--COFINS")
            sSql.AppendLine("	Auditoria.StatusCOFINS, Auditoria.ValBaseCOFINS, Auditoria.ValCOFINSDoc, Auditoria.ValCOFINSProc, Auditoria.ValDifCOFINS,")
            sSql.AppendLine("	--CSLL")
            sSql.AppendLine("	Auditoria.StatusCSLL, Auditoria.ValBaseCSLL, Auditoria.ValCSLLDoc, Auditoria.ValCSLLProc, Auditoria.ValDifCSLL,")
            sSql.AppendLine("	--AGREGADO")
            sSql.AppendLine("	Auditoria.BaseAgregado, Auditoria.ValAgregadoDoc, Auditoria.ValAgregadoProc, Auditoria.ValDifAgregado")
            sSql.AppendLine("FROM (")
            sSql.AppendLine("		SELECT NFPagamento.Empresa_proc, NFPagamento.Obra_Proc, Estabelecimento.CNPJ_nfee,")
            sSql.AppendLine("			NFPagamento.Num_Proc, NFPagamento.DataEmis_nfe, NFPagamento.Descr_tnrr, NFPagamento.Status_nfe,")
            sSql.AppendLine("			NFPagamento.ValorTotNota_nfe, NFPagamento.DataSaiEnt_nfe, NFPagamento.NumNfAux_nfe,")
            sSql.AppendLine("			NFPagamento.Especie_nfe, NFPagamento.Serie_nfe, NFPagamento.EmpresaEscr_nfe,")
            sSql.AppendLine("			NFPagamento.CodigoTtsr_nfe, NFPagamento.NatRend, NFPagamento.Tipo,")
            sSql.AppendLine("            NFPagamento.Beneficiario, NFPagamento.NomeBeneficiario, NFPagamento.DataPagamento,")
            sSql.AppendLine("            NFPagamento.Obra_nfe, NFPagamento.Empresa_nfe, NFPagamento.Num_nfe,")
            sSql.AppendLine("            NFPagamento.CodPes_nfe, NFPagamento.StatusParc_proc,")
            ' As in the R4010 query, payment amounts are summed first and rounded once per group.
            sSql.AppendLine("            ROUND(SUM(NFPagamento.ValorPagamentoIR), 2) AS ValorPagamentoIR,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.ValorPagamentoPCC), 2) AS ValorPagamentoPCC,")
            'IRRF
            sSql.AppendLine("            ProcVinculados.StatusIRRF,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.baseIRRFDoc), 2) AS ValBaseIRRF,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrIRRFDoc), 2) AS ValIRRFDoc,")
            sSql.AppendLine("            ProcVinculados.ValIRRFProc,")
            ' Rounding again follows the subtraction: document sums of 300.006 against a process
            ' value of 300.00 give 0.006, stored as 0.01. A NULL process value makes the
            ' difference NULL.
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrIRRFDoc) - ProcVinculados.ValIRRFProc), 2) AS ValDifIRRF,")
            'PIS
            sSql.AppendLine("            ProcVinculados.StatusPIS,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.basePISDoc), 2) AS ValBasePIS,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrPISDoc), 2) AS ValPISDoc,")
            sSql.AppendLine("            ProcVinculados.ValPISProc,")
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrPISDoc) - ValPISProc), 2) AS ValDifPIS,")
            'COFINS
            sSql.AppendLine("            ProcVinculados.StatusCOFINS,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.baseCOFINSDoc), 2) As ValBaseCOFINS,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrCOFINSDoc), 2) AS ValCOFINSDoc,")
            sSql.AppendLine("            ProcVinculados.ValCOFINSProc,           ")
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrCOFINSDoc) - ProcVinculados.ValCOFINSProc), 2) AS ValDifCOFINS,")
            'CSLL
            sSql.AppendLine("            ProcVinculados.StatusCSLL,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.baseCSLLDoc), 2) AS ValBaseCSLL,")
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrCSLLDoc), 2) AS ValCSLLDoc,")
            sSql.AppendLine("            ProcVinculados.ValCSLLProc,")
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrCSLLDoc) - ProcVinculados.ValCSLLProc), 2) AS ValDifCSLL,")
            'Agregado
            sSql.AppendLine("            ROUND(SUM(NFPagamento.baseAgregadoDoc), 2) AS BaseAgregado,")
            ' Agregado again takes amounts only, with no status.
            sSql.AppendLine("            ROUND(SUM(NFPagamento.vlrAgregadoDoc), 2) AS ValAgregadoDoc,")
            sSql.AppendLine("            ProcVinculados.ValAgregadoProc,")
            sSql.AppendLine("            ROUND((SUM(NFPagamento.vlrAgregadoDoc) - ProcVinculados.ValAgregadoProc), 2) AS ValDifAgregado")
            'Tabela temporária com a nota e pagamento (apenas IRRF)
            sSql.AppendLine($"		FROM {nomeTabelaNFDados} AS NFPagamento")

            'Inner para pegar os valores dos impostos (IRRF declarado, PIS declarado, COFINS declarado, CSLL declarado)
            sSql.AppendLine("        LEFT JOIN (")

            'Busca os valores e os status calculados para o Processo Vinculado
            '--------------------------------------------------------------------------------------------------
            sSql.AppendLine("		    SELECT DISTINCT Valores.EmpresaProc, Valores.ObraProc, Valores.Processo,")

            'Status
            sSql.AppendLine("			    StatusProc.StatusIRRF, StatusProc.StatusPIS, StatusProc.StatusCOFINS,")
            sSql.AppendLine("			    StatusProc.StatusCSLL, Valores.ValIRRFProc, Valores.ValPISProc,")
            sSql.AppendLine("			    Valores.ValCOFINSProc, Valores.ValCSLLProc, Valores.ValAgregadoProc")
            ' The per-process totals are computed from the tax table named by nomeTabelaImpostos,
            ' grouped by company, obra and process.
            sSql.AppendLine("		    FROM (")
            sSql.AppendLine("			    SELECT Valores.EmpresaProc, Valores.ObraProc, Valores.Processo,")

            'Calculados
            sSql.AppendLine("				    ROUND(SUM(Valores.ValIRRFProc), 2) AS ValIRRFProc,")
            sSql.AppendLine("				    ROUND(SUM(Valores.ValPISProc), 2) AS ValPISProc,")
            sSql.AppendLine("				    ROUND(SUM(Valores.ValCOFINSProc), 2) AS ValCOFINSProc,")
            sSql.AppendLine("				    ROUND(SUM(Valores.ValCSLLProc), 2) AS ValCSLLProc,")
            sSql.AppendLine("				    ROUND(SUM(Valores.ValAgregadoProc), 2) AS ValAgregadoProc")

            'Tabela temporária com os Impostos de Processos Vinculados
            sSql.AppendLine($"			    FROM {nomeTabelaImpostos} AS Valores")
            sSql.AppendLine("			    GROUP BY EmpresaProc, ObraProc, Processo")
            sSql.AppendLine("		    ) Valores")
            ' The join back to raw rows for statuses relies on the DISTINCT above, just as in the
            ' R4010 query, to keep each note's sums from being multiplied.
            sSql.AppendLine($"		    INNER JOIN {nomeTabelaImpostos} AS StatusProc")
            sSql.AppendLine("			    ON StatusProc.EmpresaProc = Valores.EmpresaProc")
            sSql.AppendLine("				AND StatusProc.ObraProc = Valores.ObraProc")
            sSql.AppendLine("				AND StatusProc.Processo = Valores.Processo")
            sSql.AppendLine("	    ) AS ProcVinculados")
            '--------------------------------------------------------------------------------------------------

            sSql.AppendLine("		    ON NFPagamento.Empresa_nfe = ProcVinculados.EmpresaProc")
            ' A note row matches its process by note company, process obra and process number; an
            ' unmatched row keeps NULL process columns.
            sSql.AppendLine("		    AND NFPagamento.Obra_Proc = ProcVinculados.ObraProc")
            sSql.AppendLine("		    AND NFPagamento.Num_Proc = ProcVinculados.Processo")

            'Inner para buscar o CNPJ de Estabelecimento do Cadastro do Tomador
            sSql.AppendLine("	    INNER JOIN NotasFiscaisEntEndereco As Estabelecimento")
            ' Notes lacking an address row with Tipo_nfee = 1 are absent from this result too.
            sSql.AppendLine("		    ON Estabelecimento.NumNfe_nfee = NFPagamento.Num_nfe")
            sSql.AppendLine("            AND Estabelecimento.Empresa_nfee = NFPagamento.Empresa_nfe")
            sSql.AppendLine("            AND Estabelecimento.Tipo_nfee = 1")

            'Agrupamento para remover linhas duplicadas de Processo Vinculado
            sSql.AppendLine("	    GROUP BY Empresa_proc, Obra_Proc, Estabelecimento.CNPJ_Nfee, Num_Proc, DataEmis_nfe, Descr_tnrr, Status_nfe,")
            sSql.AppendLine("		    ValorTotNota_nfe, DataSaiEnt_nfe, NumNfAux_nfe, Especie_nfe, Serie_nfe, EmpresaEscr_nfe,")
            sSql.AppendLine("		    CodigoTtsr_nfe, NatRend, Tipo, Beneficiario, NomeBeneficiario, DataPagamento,")
            sSql.AppendLine("		    Obra_nfe, Empresa_nfe, Num_nfe, CodPes_nfe, StatusParc_proc,")
            sSql.AppendLine("		    ProcVinculados.ValIRRFProc, ProcVinculados.ValPISProc, ProcVinculados.ValCOFINSProc,")
            sSql.AppendLine("		    ProcVinculados.ValCSLLProc, ProcVinculados.ValAgregadoProc,")
            sSql.AppendLine("		    ProcVinculados.StatusIRRF, ProcVinculados.StatusPIS,")
            sSql.AppendLine("		    ProcVinculados.StatusCOFINS, ProcVinculados.StatusCSLL")

            ' The joins below only attach data and can repeat rows when they match more than once.
            sSql.AppendLine(") AS Auditoria")

            'Busca o número do último evento processado para o Contribuinte - Inner para buscar apenas as NFs em que é necessário processar o evento de novo
            sSql.AppendLine("LEFT JOIN (")
            '-------------------------------------------------------------------------------------------------------------------------------------------------------
            sSql.AppendLine("            SELECT EmpresaNF_evtrnf, NumNF_evtrnf, NumEvento_evtrnf, EventoREINF.Situacao_evtr,")
            sSql.AppendLine(" 		        ReciboEntrega_evtr,  LoteEventoREINF.DataEnvio_loevtr AS DataEnvio   ")
            sSql.AppendLine("            FROM EventoREINF")
            sSql.AppendLine("            INNER JOIN ( ")
            ' The maximum is taken before the R4020 filter, so a note whose highest-numbered
            ' linked event is of another code returns NULL event columns.
            sSql.AppendLine("      		                SELECT EmpresaNF_evtrnf, NumNF_evtrnf, MAX(NumEvento_evtrnf) As NumEvento_evtrnf ")
            sSql.AppendLine("      		                FROM EventoREINFNotaFiscalEntrada")
            sSql.AppendLine("      		                GROUP BY EmpresaNF_evtrnf, NumNF_evtrnf ")
            sSql.AppendLine("            ) As EventoREINFNotaFiscalEntrada")
            sSql.AppendLine("                ON NumEvento_evtrnf = EventoREINF.NumEvento_evtr")
            sSql.AppendLine("            LEFT JOIN LoteEventoREINF")
            sSql.AppendLine("                ON LoteEventoREINF.NumLote_loevtr = EventoREINF.NumLote_evtr")
            ' This literal alone sets the query apart from the R4010 version.
            sSql.AppendLine("            WHERE EventoREINF.CodEvento_evtr = 'R4020'")
            '-------------------------------------------------------------------------------------------------------------------------------------------------------
            sSql.AppendLine(") As EventoReinf")
            ' Notes with no qualifying R4020 event are kept with NULL event columns.
            sSql.AppendLine("    ON Auditoria.Num_nfe = EventoReinf.NumNF_evtrnf")
            sSql.AppendLine("    AND Auditoria.Empresa_nfe = EventoReinf.EmpresaNF_evtrnf")

            'Inner para selecionar a(s) Empresa(s) Vinculadas (Pela configuração do SPED PIS/COFINS)
            sSql.AppendLine("LEFT JOIN (")
            sSql.AppendLine("			SELECT SPEDPisCofinsGrupo.Empresa_spcg, EmpFiscal.IdentificadorSCP_efisc")
            sSql.AppendLine("			FROM ConfigSPEDPisCofins")
            sSql.AppendLine("			INNER JOIN SPEDPisCofinsGrupo")
            sSql.AppendLine("				ON ConfigSPEDPisCofins.Num_cspc = SPEDPisCofinsGrupo.NumCspc_spcg")
            sSql.AppendLine("			INNER JOIN EmpFiscal")
            sSql.AppendLine("				ON SPEDPisCofinsGrupo.Empresa_spcg = EmpFiscal.Empresa_efisc")
            ' The configuration code and company code are again inserted unquoted and must render
            ' as valid SQL expressions.
            sSql.AppendLine($"			WHERE ConfigSPEDPisCofins.Num_cspc = {dadosEvento.CodigoConfiguracaoSPED}")
            sSql.AppendLine("				AND ConfigSPEDPisCofins.NaturezaJuridica_cspc = '03'")
            sSql.AppendLine($"				AND SPEDPisCofinsGrupo.Empresa_spcg <> {dadosEvento.CodigoEmpresa}")
            sSql.AppendLine("				AND SPEDPisCofinsGrupo.Tipo_spcg = 1")
            sSql.AppendLine(") AS tabEntidadesLigadas")
            ' Notes of the company in dadosEvento get NULL nrInscSCP here as well, since that
            ' company is excluded above.
            sSql.AppendLine("    ON Auditoria.Empresa_nfe = tabEntidadesLigadas.Empresa_spcg")

            'Executar a query no banco e retornar os dados encontrados
            Return bus.LoadSqlRecordset(sSql.ToString)
        Catch ex As Exception
            ' The exception is logged and Nothing is returned, just as in the R4010 method.
            UAUInfra.UAULogger.LogError(ex, "REINF")
            Return Nothing
        End Try

    End Function

#End Region

#End Region

End Class
End Namespace
