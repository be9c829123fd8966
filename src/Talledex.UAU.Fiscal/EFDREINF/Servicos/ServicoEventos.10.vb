' Builds and runs one SQL Server SELECT ... INTO statement that fills a temporary table with
' payment rows for the REINF period in dadosBase. Each row is one installment, invoice, income
' nature, beneficiary and month, with its payment amounts and its IRRF, PIS, COFINS, CSLL and
' aggregate bases and values. The method first drops any table of that name, then resolves the
' allowed branch list and the invoice date column that sets the period. It composes the statement
' in the sql builder and executes it through the NotasFiscaisEnt repository. An IR branch and a
' PIS/COFINS/CSLL branch are merged with UNION ALL and then pivoted by tax type.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras

Namespace EFDREINF.Servicos
    Partial Public Class ServicoEventos

        ''' <summary>
        ''' Returns nothing; its output is the table named nomeTabela, "#NFPagamento" by default. A
        ''' name starting with # is a SQL Server local temporary table, visible only to the session
        ''' that created it, so code that reads it must run on that session. tipoPessoa is compared
        ''' with Pessoas.tipo_pes in both branches, so only beneficiaries of that type reach the
        ''' table. dadosBase supplies the company, the SPED configuration and the
        ''' DataInicioMes/DataFimMes bounds written into the date filters.
        ''' </summary>
        Public Sub CriarTabelaTemporariaNfPagamentoAuditoria(dadosBase As DadosBaseEvento, tipoPessoa As Integer, Optional nomeTabela As String = "#NFPagamento")
            Dim notasFiscaisEnt As New Repositorio.NotasFiscaisEnt
            Dim configUau As New Comp.GerConfiguracoesUAU
            Dim DataEmissaoNF As String
            Dim gerConsultasEventos As New GerConsultasEventos
            Dim rsFiliaisPermitidasAcessoGrupo As New UAUADODB.Recordset
            Dim gerEventos As New Gerenciadoras.GerEventosEFDReinf

            ' SELECT ... INTO fails when the target table already exists, so an earlier table of
            ' this name must be dropped before the statement below runs. Calling the method twice
            ' on one session depends on this step.
            DeletaTabelaTemporaria(nomeTabela)
            ' The recordset returned for dadosBase.CodigoEmpresa and CodigoConfiguracaoSPED is
            ' turned by retornaEmpresaFiliaisGrupo into the text placed inside the three
            ' EmpresaEscr_nfe IN (...) filters, so that text must be a list valid inside an SQL IN
            ' clause.
            rsFiliaisPermitidasAcessoGrupo = gerConsultasEventos.ConsultarEmpresaseFiliais(dadosBase.CodigoEmpresa, dadosBase.CodigoConfiguracaoSPED)
            Dim FiliaisPermitidasAcessoGrupo As String = gerEventos.retornaEmpresaFiliaisGrupo(dadosBase, rsFiliaisPermitidasAcessoGrupo)

            ' DataEmis_nfe sets the period when WEnviarREINFPelaDtEmissao is "SIM" in any case
            ' (ToUpper) or when wdataproclancfiscal is 0. If wdataproclancfiscal is not
            ' configured, its default "0" also selects DataEmis_nfe. Otherwise DataSaiEnt_nfe is
            ' used: for example, "não" and 1 give DataSaiEnt_nfe. The chosen text is a column
            ' reference spliced into the SQL, not a value, and it is used only in the provisioned
            ' part of the IR branch.
            If configUau.ConsultarConfigGerais("ConfGeral", "WEnviarREINFPelaDtEmissao", "NÃO").ToUpper = "SIM" OrElse configUau.ConsultarConfigGerais("ConfGeral", "wdataproclancfiscal", "0") = 0 Then
                DataEmissaoNF = "NotasFiscaisEnt.DataEmis_nfe"
            Else
                DataEmissaoNF = "NotasFiscaisEnt.DataSaiEnt_nfe"
            End If

            ' sql is not local to this method, so it is cleared first; otherwise text from an
            ' earlier query built with it would come before this statement.
            sql.Clear()
            sql.AppendLine("SELECT Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc,")
            sql.AppendLine("	NFPagamento.DataPagamento AS DataPagamento,")
            sql.AppendLine("    DataEmis_nfe, Descr_tnrr, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, NumNfAux_nfe,")
            sql.AppendLine("	Especie_nfe, Serie_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe, NatRend, Tipo, Beneficiario, NomeBeneficiario,")
            sql.AppendLine("	Obra_nfe, Empresa_nfe, Num_nfe, CodPes_nfe, StatusParc_proc,")
            ' Rounding to two decimals happens after aggregating, so rounding differences are not
            ' added up across rows.
            sql.AppendLine("	ROUND(SUM(ValorPagamentoIR), 2) As ValorPagamentoIR, ROUND(MAX(ValorPagamentoPCC), 2) AS ValorPagamentoPCC,")
            ' ValorPagamentoPCC uses MAX because the PCC branch repeats an installment's payment
            ' on every one of its NumCimp rows. A payment of 1000 whose PIS and COFINS have
            ' different NumCimp arrives as two rows of 1000: MAX keeps 1000 where SUM would give
            ' 2000. PCC rows carry 0 in ValorPagamentoIR, so the SUM there adds only IR rows.
            sql.AppendLine("	--IRRF ")
            ' The pivot key is TipoImposto_imp, reached through NumCimp, CodigoImposto and
            ' TipoImposto. Code 0 feeds the IRRF pair from ValBaseCalculo and TotalImposto. Codes
            ' 2, 3 and 4 feed PIS, COFINS and CSLL. Any code not listed in a CASE adds 0 to that
            ' column.
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 0 THEN ISNULL(ValBaseCalculo, 0) ELSE 0 END) AS baseIRRFDoc,")
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 0 THEN ISNULL(TotalImposto, 0) ELSE 0 END) AS vlrIRRFDoc,")
            sql.AppendLine("	--PIS")
            ' For codes 2, 3 and 4 the base comes from that tax's own column (BasePISDoc,
            ' BaseCOFINSDoc, BaseCSLLDoc), and the value comes from TotalImposto, the amount
            ' summed for the row's NumCimp. For codes 11 and 12 both base and value come from the
            ' per-tax columns, so one aggregate row fills the PIS, COFINS and CSLL pairs at once.
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 2 THEN ISNULL(BasePISDoc, 0)")
            sql.AppendLine("		WHEN TipoImposto_imp IN(11, 12) THEN BasePISDoc ELSE 0 END) AS basePISDoc,")
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 2 THEN ISNULL(TotalImposto, 0) ")
            sql.AppendLine("		WHEN TipoImposto_imp IN(11, 12) THEN ValPISDoc ELSE 0 END) AS vlrPISDoc, ")
            sql.AppendLine("	--COFINS")
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 3 THEN ISNULL(BaseCOFINSDoc, 0)")
            sql.AppendLine("		WHEN TipoImposto_imp IN(11, 12) THEN BaseCOFINSDoc ELSE 0 END) AS baseCOFINSDoc,")
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 3 THEN ISNULL(TotalImposto, 0) ")
            sql.AppendLine("		WHEN TipoImposto_imp IN(11, 12) THEN ValCOFINSDoc ELSE 0 END) AS vlrCOFINSDoc,")
            sql.AppendLine("	--CSLL ")
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 4 THEN ISNULL(BaseCSLLDoc, 0)")
            sql.AppendLine("		WHEN TipoImposto_imp IN(11, 12) THEN BaseCSLLDoc ELSE 0 END) AS baseCSLLDoc, ")
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp = 4 THEN ISNULL(TotalImposto, 0) ")
            sql.AppendLine("		WHEN TipoImposto_imp IN(11, 12) THEN ValCSLLDoc ELSE 0 END) AS vlrCSLLDoc,")
            sql.AppendLine("	--AGREGADO ")
            ' The aggregate pair takes its base from BasePISDoc and its value from TotalImposto.
            ' Example: PIS 10, COFINS 30 and CSLL 20 share one aggregate NumCimp, with
            ' PorcentParcela_proc equal to 1. They give TotalImposto 60, so VlrAgregadoDoc is 60,
            ' while vlrPISDoc, vlrCOFINSDoc and vlrCSLLDoc are 10, 30 and 20.
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp IN(11, 12) THEN ISNULL(BasePISDoc, 0) ELSE 0 END) AS BaseAgregadoDoc,")
            sql.AppendLine("	SUM(CASE WHEN TipoImposto_imp IN(11, 12) THEN ISNULL(TotalImposto, 0) ELSE 0 END) AS VlrAgregadoDoc")
            ' SELECT ... INTO creates the table from the final column list, so the table's column
            ' names and types follow these expressions; renaming an alias renames the column that
            ' later readers of the table use.
            sql.AppendLine($"INTO {nomeTabela}")
            ' A UNION takes its column names from its first SELECT. The outer query therefore
            ' reads the PCC branch's BasePIS, ValPIS and the rest as BasePISDoc, ValPISDoc and so
            ' on, by position alone. Both branches must keep the same column count and order.
            sql.AppendLine("FROM (")
            sql.AppendLine("	-- BUSCA OS PAGAMENTOS REFERENTES AO IR")
            ' IR branch: pairs installments with their invoice's IRRF data. The payment lands in
            ' ValorPagamentoIR, ValorPagamentoPCC is 0 and the PIS/COFINS/CSLL slots are zeroed.
            ' Any tax amount an IR row adds outside therefore comes only through ValBaseCalculo
            ' and TotalImposto.
            sql.AppendLine("	SELECT NotasFiscaisEnt.Empresa_proc, NotasFiscaisEnt.Obra_Proc, NotasFiscaisEnt.Num_Proc, NotasFiscaisEnt.NumParc_Proc,")
            sql.AppendLine("		DataEmis_nfe, Descr_tnrr, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, NumNfAux_nfe, Especie_nfe, Serie_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe, ")
            sql.AppendLine("		NatRend, Tipo_pes AS Tipo, Cpf_pes AS Beneficiario, nome_pes AS NomeBeneficiario, SUM(ValBaseCalculo) AS ValBaseCalculo,")
            sql.AppendLine("		SUM(ValImpostoIRRF) AS TotalImposto,")
            ' DataPagamento is already the first day of its month in the inner layers, so
            ' truncating it again leaves it unchanged. Style 103 reads the built text as
            ' dd/mm/yyyy, so any day in March becomes '01/3/<year>', the first of March.
            sql.AppendLine("		CONVERT(DATETIME, '01/' + CAST(MONTH(DataPagamento) AS VARCHAR) + '/' + CAST(YEAR(DataPagamento) AS VARCHAR), 103) AS DataPagamento, ")
            sql.AppendLine("		NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, ")
            sql.AppendLine("		NotasFiscaisEnt.CodPes_nfe, NumCimp, ValorPagamento AS ValorPagamentoIR, 0 AS ValorPagamentoPCC, StatusParc_proc,")
            sql.AppendLine("		0 As BasePISDoc, 0 AS ValPISDoc,")
            sql.AppendLine("		0 As BaseCOFINSDoc, 0 AS ValCOFINSDoc,")
            sql.AppendLine("		0 As BaseCSLLDoc, 0 AS ValCSLLDoc")
            sql.AppendLine("	FROM ( ")
            ' Middle layer: adds up ValorPagamento for rows that share every grouped column and
            ' attaches Descr_tnrr. ValBaseCalculo and ValImpostoIRRF are grouping keys here, not
            ' sums, so rows with different IRRF amounts stay apart.
            sql.AppendLine("			SELECT NotasFiscaisEnt.Empresa_proc, NotasFiscaisEnt.Obra_Proc, NotasFiscaisEnt.Num_Proc, NotasFiscaisEnt.NumParc_Proc,")
            sql.AppendLine("				DataEmis_nfe, Descr_tnrr, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe,")
            sql.AppendLine("				NotasFiscaisEnt.Empresa_nfe,NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe,")
            sql.AppendLine("				NotasFiscaisEnt.CodPes_nfe, NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.DataPagamento,")
            sql.AppendLine("				NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe, SUM(ValorPagamento) AS ValorPagamento,")
            sql.AppendLine("				ValBaseCalculo,")
            sql.AppendLine("				ValImpostoIRRF, NumCimp, StatusParc_proc")
            sql.AppendLine("			FROM (")
            sql.AppendLine("					-- BUSCA TODOS OS PAGAMENTOS DE IR PROVISIONADOS PELA DATA DE EMISSÃO DA NF")
            ' Provisioned part: dated by the month of the chosen invoice date. NumParc_Proc is
            ' left out of the GROUP BY, so installments of one process, invoice and status
            ' collapse into one row that carries the smallest installment number. Example:
            ' installments 1 and 2, both '0 - A PAGAR', each with PorcentParcela_proc 0.5 on a
            ' service total of 1000. They yield one row with NumParc_Proc 1 and ValorPagamento
            ' 1000.
            sql.AppendLine("					SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, MIN(Parc_Proc.NumParc_Proc) AS NumParc_Proc,")
            sql.AppendLine("						DataEmis_nfe, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe,")
            sql.AppendLine("						NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe,")
            sql.AppendLine("						NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe, ")
            ' Using DataEmissaoNF both here and in the period filter means this part is dated and
            ' filtered by the same column the settings chose.
            sql.AppendLine($"						CONVERT(DATETIME, '01/' + CAST(MONTH({DataEmissaoNF}) AS VARCHAR) + '/' + CAST(YEAR({DataEmissaoNF}) AS VARCHAR), 103) AS DataPagamento,")
            sql.AppendLine("						NotasFiscaisEnt.Tipo_nfe, ")
            ' The service total, IRRF base and IRRF value are each multiplied by
            ' PorcentParcela_proc, so each installment carries its share of the invoice.
            sql.AppendLine("						NotasFiscaisEnt.CodigoTnrr_nfe AS NatRend, NotasFiscaisEnt.Obra_nfe, SUM((ValTotServ_nfets * PorcentParcela_proc)) AS ValorPagamento,")
            sql.AppendLine("						SUM((ValBaseCalculoIRRF_nfets * Notfisc_Proc.PorcentParcela_proc)) AS ValBaseCalculo,")
            sql.AppendLine("                        SUM((ValIRRF_nfets * Notfisc_Proc.PorcentParcela_proc)) AS ValImpostoIRRF, NumCimpIRRF_nfets AS NumCimp,")
            sql.AppendLine("						StatusParc_proc")
            sql.AppendLine("					FROM (")
            ' Installment source: open provisioned installments from Parc_Proc, excluding status 2
            ' and TipoDoc_Proc 3, combined with provisioned paid installments from ContasPagas
            ' labelled '2 - PAGO'. The status becomes text here, so all later grouping on
            ' StatusParc_proc works on these labels.
            sql.AppendLine("							SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc, Parc_Proc.NumParc_Proc,")
            ' The CASE has no ELSE, so a status other than 0, 1 or 3 yields NULL, and such rows
            ' group together under a NULL label.
            sql.AppendLine("								CASE Parc_Proc.StatusParc_proc")
            sql.AppendLine("									WHEN 0 THEN '0 - A PAGAR'")
            sql.AppendLine("									WHEN 1 THEN '1 - EMISSÃO'")
            sql.AppendLine("									WHEN 3 THEN '3 - EM BANCO'")
            sql.AppendLine("								END AS StatusParc_proc")
            sql.AppendLine("							FROM Parc_Proc ")
            sql.AppendLine("							INNER JOIN Dados_Proc ")
            sql.AppendLine("								ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc")
            sql.AppendLine("								AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc")
            sql.AppendLine("								AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc")
            sql.AppendLine("							WHERE Dados_Proc.TipoDoc_Proc <> 3 -- DESCONTO VINCULADO ")
            sql.AppendLine("								AND Parc_Proc.ProvParc_Proc = 1 ")
            sql.AppendLine("								AND Parc_Proc.StatusParc_proc <> 2 ")
            sql.AppendLine("							UNION")
            sql.AppendLine("							SELECT ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag, '2 - PAGO' AS StatusParc_proc")
            sql.AppendLine("							FROM ContasPagas")
            sql.AppendLine("							WHERE ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO")
            sql.AppendLine("								AND ContasPagas.ProvisaoProc_Pag = 1")
            sql.AppendLine("					) AS Parc_Proc")
            sql.AppendLine("					INNER JOIN Notfisc_Proc")
            sql.AppendLine("						ON Parc_Proc.Empresa_proc = Notfisc_Proc.Empresa_proc ")
            sql.AppendLine("						AND Parc_Proc.Obra_Proc = Notfisc_Proc.Obra_Proc")
            sql.AppendLine("						AND Parc_Proc.Num_Proc = Notfisc_Proc.Num_Proc ")
            sql.AppendLine("						AND Parc_Proc.NumParc_Proc = Notfisc_Proc.NumParc_Proc")
            sql.AppendLine("					INNER JOIN NotasFiscaisEnt")
            sql.AppendLine("						ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe")
            sql.AppendLine("						AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe")
            sql.AppendLine("					INNER JOIN NotaFiscalEntTotalServico ")
            sql.AppendLine("						ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets")
            sql.AppendLine("						AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets")
            ' Both IR parts and the PCC branch apply the same invoice filters: Status_nfe 1,
            ' Tipo_nfe 1 or 2, EnviarSPEDReinf_nfe 1 and EmpresaEscr_nfe in the allowed list. This
            ' part alone also requires species 'NF'.
            sql.AppendLine("					WHERE NotasFiscaisEnt.Status_nfe = 1 ")
            sql.AppendLine("						AND NotasFiscaisEnt.Tipo_nfe IN(1, 2)")
            sql.AppendLine("						AND NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1")
            sql.AppendLine($"						AND NotasFiscaisEnt.EmpresaEscr_nfe IN ({FiliaisPermitidasAcessoGrupo}) ")
            ' The bounds are quoted text compared with a date column, so SQL Server converts them
            ' to dates. DataInicioMes and DataFimMes must be in a format it accepts.
            sql.AppendLine($"						AND {DataEmissaoNF} BETWEEN '{dadosBase.DataInicioMes}' AND '{dadosBase.DataFimMes}'")
            sql.AppendLine("						AND NotasFiscaisEnt.Especie_nfe = 'NF'")
            sql.AppendLine("                    GROUP BY Parc_Proc.Empresa_proc, Parc_Proc.Obra_Proc, Parc_Proc.Num_Proc,")
            sql.AppendLine("                        DataEmis_nfe, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe,")
            sql.AppendLine("                        NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe,")
            sql.AppendLine("                        NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe,")
            sql.AppendLine("                        Convert(DateTime, '01/' + CAST(MONTH(NotasFiscaisEnt.DataEmis_nfe) AS VARCHAR) + '/' + CAST(YEAR(NotasFiscaisEnt.DataEmis_nfe) AS VARCHAR), 103),")
            sql.AppendLine("                        NotasFiscaisEnt.Tipo_nfe,")
            sql.AppendLine("                        NotasFiscaisEnt.CodigoTnrr_nfe, NotasFiscaisEnt.Obra_nfe, ValBaseCalculoIRRF_nfets, ValIRRF_nfets,")
            sql.AppendLine("                        NumCimpIRRF_nfets,")
            sql.AppendLine("                        StatusParc_proc")
            ' UNION drops rows identical in every column. Paid rows reach the provisioned part
            ' only with ProvisaoProc_Pag 1 and species 'NF'. The paid part takes ProvisaoProc_Pag
            ' 0 or species 'RE'/'OU'. A provisioned paid 'NF' installment therefore enters the IR
            ' branch only through the first part.
            sql.AppendLine("					UNION")
            sql.AppendLine("					-- BUSCO TODOS OS PAGAMENTOS DE IR PAGOS NÃO-PROVISIONADOS OU QUE SEJA RE/OU PELA DATA DE DE PAGAMENTO DO PROCESSO")
            ' Paid part: installments from ContasPagas, dated by the month of DataEmissao_Pag and
            ' filtered on that date rather than on the invoice date. Unlike the provisioned part,
            ' it keeps and groups by the installment number.
            sql.AppendLine("					SELECT ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag, ")
            sql.AppendLine("						DataEmis_nfe, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe,")
            sql.AppendLine("						NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe,")
            sql.AppendLine("						NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe,")
            sql.AppendLine("                        CONVERT(DATETIME, '01/' + CAST(MONTH(ContasPagas.DataEmissao_Pag) AS VARCHAR) + '/' + CAST(YEAR(ContasPagas.DataEmissao_Pag) AS VARCHAR), 103) AS DataPagamento,")
            sql.AppendLine("						NotasFiscaisEnt.Tipo_nfe, NotasFiscaisEnt.CodigoTnrr_nfe AS NatRend, NotasFiscaisEnt.Obra_nfe,")
            ' Paid amount is ValorProc_Pag minus AcrescParc_Pag plus descParc_Pag, minus linked
            ' discounts: 1000 − 50 + 20 − 30 gives 940. An installment with no discount row gets 0
            ' from ISNULL, so the LEFT JOIN never drops it.
            sql.AppendLine("						SUM((((ValorProc_Pag - AcrescParc_Pag + descParc_Pag) - ISNULL(Descontos.valorDescontos, 0)))) AS ValorPagamento,")
            ' Here the IRRF base and value are taken whole from the invoice, without
            ' PorcentParcela_proc, and they are grouping keys.
            sql.AppendLine("						ValBaseCalculoIRRF_nfets AS ValBaseCalculo,")
            sql.AppendLine("						ValIRRF_nfets AS ValImpostoIRRF, NumCimpIRRF_nfets AS NumCimp,")
            sql.AppendLine("						'2 - PAGO' AS StatusParc_proc")
            sql.AppendLine("					FROM ContasPagas")
            sql.AppendLine("					INNER JOIN Notfisc_Proc")
            sql.AppendLine("						ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag")
            sql.AppendLine("						AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag ")
            sql.AppendLine("						AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag")
            sql.AppendLine("						AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag")
            sql.AppendLine("					INNER JOIN NotasFiscaisEnt")
            sql.AppendLine("						ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe")
            sql.AppendLine("						AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe")
            sql.AppendLine("					INNER JOIN NotaFiscalEntTotalServico ")
            sql.AppendLine("						ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets")
            sql.AppendLine("						AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets")
            ' Discounts are AcrescDesc_Proc entries with Tipo_acd 1, ModoOrigem_acd 0 or 2 and
            ' CalcDesc_acd 1 that match DadosProcParam through the child process columns. Grouping
            ' by Empresa_acd, Obra_acd, NumProc_acd and NumParc_acd leaves at most one row per
            ' installment, so the join never multiplies payments.
            sql.AppendLine("					LEFT JOIN ( ")
            sql.AppendLine("							SELECT Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd,")
            sql.AppendLine("								ISNULL(SUM (Valor_acd), 0) AS valorDescontos")
            sql.AppendLine("							FROM AcrescDesc_Proc")
            sql.AppendLine("							INNER JOIN DadosProcParam")
            sql.AppendLine("								ON DadosProcParam.Empresa_ProcPar = AcrescDesc_Proc.Empresa_acd")
            sql.AppendLine("								AND DadosProcParam.Obra_ProcPar = AcrescDesc_Proc.ObraFilho_Acd")
            sql.AppendLine("								AND DadosProcParam.NumProc_ProcPar = AcrescDesc_Proc.NumProcFilho_Acd ")
            sql.AppendLine("							WHERE Tipo_acd = 1")
            sql.AppendLine("								AND (ModoOrigem_acd = 0 OR ModoOrigem_acd = 2)")
            sql.AppendLine("								AND CalcDesc_acd = 1 ")
            sql.AppendLine("							GROUP BY Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd ")
            sql.AppendLine("					) AS Descontos")
            sql.AppendLine("						ON ContasPagas.Empresa_pag = Descontos.Empresa_acd")
            sql.AppendLine("						AND ContasPagas.ObraProc_Pag = Descontos.Obra_acd ")
            sql.AppendLine("						AND ContasPagas.NumProc_Pag = Descontos.NumProc_acd")
            sql.AppendLine("						AND ContasPagas.NumParc_Pag = Descontos.NumParc_acd")
            sql.AppendLine("					WHERE NotasFiscaisEnt.Status_nfe = 1 ")
            sql.AppendLine("						AND NotasFiscaisEnt.Tipo_nfe IN(1, 2)")
            sql.AppendLine("						AND NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1")
            sql.AppendLine($"	 					AND NotasFiscaisEnt.EmpresaEscr_nfe IN ({FiliaisPermitidasAcessoGrupo}) ")
            sql.AppendLine($"						AND ContasPagas.DataEmissao_Pag BETWEEN '{dadosBase.DataInicioMes}' AND '{dadosBase.DataFimMes}'")
            sql.AppendLine("						AND ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO")
            ' Keeps non-provisioned payments, plus species RE or OU whether provisioned or not.
            sql.AppendLine("						AND (ContasPagas.ProvisaoProc_Pag = 0 OR Especie_nfe IN('RE', 'OU'))")
            sql.AppendLine("                    GROUP BY ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag,")
            sql.AppendLine("                        DataEmis_nfe, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe,")
            sql.AppendLine("                        NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe,")
            sql.AppendLine("                        NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.Num_nfe,")
            sql.AppendLine("                        CONVERT(DATETIME, '01/' + CAST(MONTH(ContasPagas.DataEmissao_Pag) AS VARCHAR) + '/' + CAST(YEAR(ContasPagas.DataEmissao_Pag) AS VARCHAR), 103),")
            sql.AppendLine("                        NotasFiscaisEnt.Tipo_nfe, NotasFiscaisEnt.CodigoTnrr_nfe, NotasFiscaisEnt.Obra_nfe, NotaFiscalEntTotalServico.ValBaseCalculoIRRF_nfets,")
            sql.AppendLine("                        NotaFiscalEntTotalServico.ValIRRF_nfets,")
            sql.AppendLine("                        NotaFiscalEntTotalServico.NumCimpIRRF_nfets")
            sql.AppendLine("			) As NotasFiscaisEnt")
            ' LEFT JOIN, so an unknown NatRend code keeps its rows with Descr_tnrr NULL; rows with
            ' NatRend NULL are removed later by the NatRend IS NOT NULL filter.
            sql.AppendLine("			LEFT JOIN TabNaturezaRendimentoReinf")
            sql.AppendLine("				On NotasFiscaisEnt.NatRend = TabNaturezaRendimentoReinf.Codigo_tnrr")
            sql.AppendLine("			GROUP BY NotasFiscaisEnt.Empresa_proc, NotasFiscaisEnt.Obra_Proc, NotasFiscaisEnt.Num_Proc, NotasFiscaisEnt.NumParc_Proc,")
            sql.AppendLine("				DataEmis_nfe, Descr_tnrr, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe,")
            sql.AppendLine("				NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe, NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe, ")
            sql.AppendLine("				NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.NatRend, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe,")
            sql.AppendLine("				NotasFiscaisEnt.DataPagamento, NotasFiscaisEnt.NumCimp, StatusParc_proc, ValBaseCalculo, ValImpostoIRRF")
            sql.AppendLine("	) As NotasFiscaisEnt ")
            ' Pessoas supplies Tipo_pes, Cpf_pes and nome_pes, which become Tipo, Beneficiario and
            ' NomeBeneficiario. The INNER JOIN drops invoices whose CodPes_nfe matches no person.
            sql.AppendLine("	INNER JOIN Pessoas")
            sql.AppendLine("		On NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes")
            sql.AppendLine($"	WHERE Pessoas.tipo_pes = {tipoPessoa}")
            sql.AppendLine("		And NatRend Is Not NULL")
            sql.AppendLine("	GROUP BY NotasFiscaisEnt.Empresa_proc, NotasFiscaisEnt.Obra_Proc, NotasFiscaisEnt.Num_Proc, NotasFiscaisEnt.NumParc_Proc,")
            sql.AppendLine("		DataEmis_nfe, Descr_tnrr, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, NumNfAux_nfe, Especie_nfe, Serie_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe, ")
            sql.AppendLine("		NatRend, Tipo_pes, Cpf_pes, nome_pes, ")
            sql.AppendLine("		CONVERT(DATETIME, '01/' + CAST(MONTH(DataPagamento) AS VARCHAR) + '/' + CAST(YEAR(DataPagamento) AS VARCHAR), 103),")
            sql.AppendLine("		NumCimp, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe,")
            ' ValorPagamento is a grouping key, so rows of one installment with different paid
            ' amounts stay separate until the outer SUM adds them.
            sql.AppendLine("		NotasFiscaisEnt.CodPes_nfe, StatusParc_proc, ValorPagamento")
            sql.AppendLine(" ")
            ' UNION ALL keeps every row of both branches, duplicates included, so one installment
            ' can contribute an IR row and PCC rows to the same outer group.
            sql.AppendLine("	UNION ALL")
            sql.AppendLine(" ")
            sql.AppendLine("	-- BUSCA OS PAGAMENTOS REFERENTE AO PCC")
            ' PCC branch: paid installments with PIS, COFINS or CSLL withheld, one row per
            ' installment and NumCimp. ValorPagamentoIR and ValBaseCalculo are 0 here.
            sql.AppendLine("	SELECT NotasFiscaisEnt.Empresa_pag, NotasFiscaisEnt.ObraProc_Pag, NotasFiscaisEnt.NumProc_Pag, NotasFiscaisEnt.NumParc_Pag,")
            sql.AppendLine("		DataEmis_nfe, Descr_tnrr, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, NumNfAux_nfe, Especie_nfe, Serie_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe, ")
            sql.AppendLine("		NatRend, Tipo_pes As Tipo, Cpf_pes As Beneficiario, nome_pes As NomeBeneficiario, 0 As ValBaseCalculo,")
            sql.AppendLine("		SUM(NotasFiscaisEnt.TotalImposto) As TotalImposto, DataEmissao_Pag As DataPagamento,")
            sql.AppendLine("		NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe, NumCimp,")
            sql.AppendLine("		0 AS ValorPagamentoIR, SUM(ValorPagamento) As ValorPagamentoPCC, StatusParc_proc,")
            sql.AppendLine("		SUM(NotasFiscaisEnt.BasePIS) AS BasePIS,")
            sql.AppendLine("		SUM(NotasFiscaisEnt.ValPIS) AS ValPIS,")
            sql.AppendLine("		SUM(NotasFiscaisEnt.BaseCOFINS) AS BaseCOFINS,")
            sql.AppendLine("		SUM(NotasFiscaisEnt.ValCOFINS) AS ValCOFINS,")
            sql.AppendLine("		SUM(NotasFiscaisEnt.BaseCSLL) AS BaseCSLL,")
            sql.AppendLine("		SUM(NotasFiscaisEnt.ValCSLL) AS ValCSLL")
            sql.AppendLine("	FROM ( ")
            sql.AppendLine("			SELECT ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag, ")
            sql.AppendLine("				DataEmis_nfe, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe, ")
            ' The payment month is computed here. The period filter is applied only in the outer
            ' WHERE, against this first-of-month value.
            sql.AppendLine("				CONVERT(DATETIME, '01/' + CAST(MONTH(ContasPagas.DataEmissao_Pag) AS VARCHAR) + '/' + CAST(YEAR(ContasPagas.DataEmissao_Pag) AS VARCHAR), 103) As DataEmissao_Pag,")
            sql.AppendLine("				NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe,")
            sql.AppendLine("				NotasFiscaisEnt.NumNfAux_nfe, NotasFiscaisEnt.CodPes_nfe,NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.CodigoTnrr_nfe As NatRend,")
            sql.AppendLine("				NotasFiscaisEnt.Obra_nfe, SUM(((ValorProc_Pag - AcrescParc_Pag + descParc_Pag) - ISNULL(Descontos.valorDescontos, 0))) As ValorPagamento, ")
            sql.AppendLine("				'2 - PAGO' AS StatusParc_proc,")
            ' Per-tax bases and values come from the NFTotalServicoSeparado join, scaled by
            ' PorcentParcela_proc. They repeat unchanged on each NumCimp row of an installment.
            sql.AppendLine("                SUM(NFTotalServicoSeparado.ValBaseCalculoPIS_nfets * PorcentParcela_proc) As BasePIS,")
            sql.AppendLine("                SUM(NFTotalServicoSeparado.ValPIS_nfets * PorcentParcela_proc) As ValPIS,")
            sql.AppendLine("                SUM(NFTotalServicoSeparado.ValBaseCalculoCOFINS_nfets * PorcentParcela_proc) As BaseCOFINS,")
            sql.AppendLine("                SUM(NFTotalServicoSeparado.ValCOFINS_nfets * PorcentParcela_proc) As ValCOFINS,")
            sql.AppendLine("                SUM(NFTotalServicoSeparado.ValBaseCalculoCSSL_nfets * PorcentParcela_proc) As BaseCSLL,")
            sql.AppendLine("                SUM(NFTotalServicoSeparado.ValCSSL_nfets * PorcentParcela_proc) As ValCSLL,")
            ' TotalImposto is the tax amount for this row's NumCimp only, scaled by
            ' PorcentParcela_proc. The outer WHERE keeps only rows where it is above 0.
            sql.AppendLine("                SUM(ValImposto * PorcentParcela_proc) As TotalImposto, NumCimp")
            sql.AppendLine("			FROM ContasPagas ")
            sql.AppendLine("			INNER JOIN Notfisc_Proc ")
            sql.AppendLine("				ON Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag ")
            sql.AppendLine("				AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag")
            sql.AppendLine("				AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag")
            sql.AppendLine("				AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag")
            sql.AppendLine("			INNER JOIN NotasFiscaisEnt ")
            sql.AppendLine("				ON Notfisc_Proc.Empresa_proc = NotasFiscaisEnt.Empresa_nfe")
            sql.AppendLine("				AND Notfisc_Proc.NumNfe_Proc = NotasFiscaisEnt.Num_nfe ")
            sql.AppendLine("            INNER JOIN NotaFiscalEntTotalServico AS NFTotalServicoSeparado ")
            sql.AppendLine("                ON NotasFiscaisEnt.Empresa_nfe = NFTotalServicoSeparado.Empresa_nfets ")
            sql.AppendLine("	            AND NotasFiscaisEnt.Num_nfe = NFTotalServicoSeparado.NumNfe_nfets")
            ' This second join to NotaFiscalEntTotalServico turns the PIS, COFINS and CSLL columns
            ' into rows, one per NumCimp, adding together taxes that share one. The GROUP BY below then
            ' splits the payment by NumCimp, which later resolves to a TipoImposto_imp. The
            ' NFTotalServicoSeparado join above still supplies the per-tax base and value columns
            ' on every one of those rows.
            sql.AppendLine("            INNER JOIN(")
            ' Within one invoice and NumCimp, values and bases are added and the lowest CodImposto
            ' is kept.
            sql.AppendLine("	                SELECT Empresa_nfets, NumNfe_nfets, SUM(ValImposto) As ValImposto, MIN(CodImposto) As CodImposto, SUM(ValBaseCalculo) As ValBaseCalculo, NumCimp")
            sql.AppendLine("                    FROM(")
            sql.AppendLine("			            SELECT Empresa_nfets, NumNfe_nfets, ValPIS_nfets As ValImposto, CodImpostoPIS_nfets As CodImposto,")
            sql.AppendLine("                            ValBaseCalculoPIS_nfets AS ValBaseCalculo, NumCimpPIS_nfets AS NumCimp")
            sql.AppendLine("                        FROM NotaFiscalEntTotalServico")
            sql.AppendLine("                        UNION")
            sql.AppendLine("                        SELECT Empresa_nfets, NumNfe_nfets, ValCOFINS_nfets As ValImposto, CodImpostoCOFINS_nfets As CodImposto,")
            sql.AppendLine("                            ValBaseCalculoCOFINS_nfets AS ValBaseCalculo, NumCimpCOFINS_nfets AS NumCimp")
            sql.AppendLine("                        FROM NotaFiscalEntTotalServico")
            sql.AppendLine("                        UNION")
            sql.AppendLine("                        SELECT Empresa_nfets, NumNfe_nfets, ValCSSL_nfets As ValImposto, CodImpostoCSSL_nfets As CodImposto,")
            sql.AppendLine("                            ValBaseCalculoCSSL_nfets AS ValBaseCalculo, NumCimpCSLL_nfets AS NumCimp")
            sql.AppendLine("                        FROM NotaFiscalEntTotalServico")
            sql.AppendLine("	                ) AS NotaFiscalEntTotalServico")
            sql.AppendLine("	                GROUP BY Empresa_nfets, NumNfe_nfets, NumCimp")
            sql.AppendLine("            ) NotaFiscalEntTotalServico ")
            sql.AppendLine("	            ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets")
            sql.AppendLine("	            AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets")
            ' Same discount subquery as in the IR paid part, so both branches compute the paid
            ' amount the same way.
            sql.AppendLine("			LEFT JOIN (")
            sql.AppendLine("					SELECT Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd,")
            sql.AppendLine("						ISNULL(SUM (Valor_acd), 0) AS valorDescontos")
            sql.AppendLine("					FROM AcrescDesc_Proc")
            sql.AppendLine("					INNER JOIN DadosProcParam ")
            sql.AppendLine("						ON DadosProcParam.Empresa_ProcPar = AcrescDesc_Proc.Empresa_acd ")
            sql.AppendLine("						And DadosProcParam.Obra_ProcPar = AcrescDesc_Proc.ObraFilho_Acd ")
            sql.AppendLine("						And DadosProcParam.NumProc_ProcPar = AcrescDesc_Proc.NumProcFilho_Acd")
            sql.AppendLine("					WHERE Tipo_acd = 1 ")
            sql.AppendLine("						And (ModoOrigem_acd = 0 Or ModoOrigem_acd = 2) ")
            sql.AppendLine("						And CalcDesc_acd = 1")
            sql.AppendLine("					GROUP BY Empresa_acd, Obra_acd, NumProc_acd, NumParc_acd")
            sql.AppendLine("			) As Descontos")
            sql.AppendLine("				On ContasPagas.Empresa_pag = Descontos.Empresa_acd ")
            sql.AppendLine("				And ContasPagas.ObraProc_Pag = Descontos.Obra_acd")
            sql.AppendLine("				And ContasPagas.NumProc_Pag = Descontos.NumProc_acd")
            sql.AppendLine("				And ContasPagas.NumParc_Pag = Descontos.NumParc_acd")
            ' No date or provision filter here: every paid installment of a qualifying invoice is
            ' considered, and the period is checked outside.
            sql.AppendLine("			WHERE NotasFiscaisEnt.Status_nfe = 1 ")
            sql.AppendLine("				And NotasFiscaisEnt.Tipo_nfe In(1, 2)")
            sql.AppendLine("				And NotasFiscaisEnt.EnviarSPEDReinf_nfe = 1 ")
            sql.AppendLine($"				And NotasFiscaisEnt.EmpresaEscr_nfe In ({FiliaisPermitidasAcessoGrupo})")
            sql.AppendLine("				And ContasPagas.TipoProc_Pag <> 3 -- DESCONTO VINCULADO")
            ' Grouping by NumCimp is what yields one row per tax code for each installment.
            sql.AppendLine("			GROUP BY ContasPagas.Empresa_pag, ContasPagas.ObraProc_Pag, ContasPagas.NumProc_Pag, ContasPagas.NumParc_Pag,")
            sql.AppendLine("				DataEmis_nfe, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, EmpresaEscr_nfe, CodigoTtsr_nfe, ")
            sql.AppendLine("				NotasFiscaisEnt.Empresa_nfe, NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.Serie_nfe,NotasFiscaisEnt.NumNfAux_nfe,")
            sql.AppendLine("				NotasFiscaisEnt.CodPes_nfe, NotasFiscaisEnt.Especie_nfe, NotasFiscaisEnt.CodigoTnrr_nfe, NotasFiscaisEnt.Obra_nfe,")
            sql.AppendLine("				CONVERT(DATETIME, '01/' + CAST(MONTH(ContasPagas.DataEmissao_Pag) AS VARCHAR) + '/' + CAST(YEAR(ContasPagas.DataEmissao_Pag) AS VARCHAR), 103),")
            sql.AppendLine("                NumCimp")
            sql.AppendLine("	) AS NotasFiscaisEnt ")
            sql.AppendLine("	LEFT JOIN TabNaturezaRendimentoReinf")
            sql.AppendLine("		ON NotasFiscaisEnt.NatRend = TabNaturezaRendimentoReinf.Codigo_tnrr")
            sql.AppendLine("	INNER JOIN Pessoas")
            sql.AppendLine("		ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes")
            ' DataEmissao_Pag is the first-of-month value from the inner query. An installment
            ' paid mid-month passes only if that first day falls within the bounds.
            sql.AppendLine($"	WHERE NotasFiscaisEnt.DataEmissao_Pag BETWEEN '{dadosBase.DataInicioMes}' AND '{dadosBase.DataFimMes}' ")
            sql.AppendLine("		AND NotasFiscaisEnt.TotalImposto > 0 -- Somente se pussuir imposto retido, se não possuir vai pela regra do IRRF")
            sql.AppendLine($"		AND Pessoas.tipo_pes = {tipoPessoa}")
            sql.AppendLine("		AND NatRend IS NOT NULL ")
            sql.AppendLine("	GROUP BY NotasFiscaisEnt.Empresa_pag, NotasFiscaisEnt.ObraProc_Pag, NotasFiscaisEnt.NumProc_Pag, NotasFiscaisEnt.NumParc_Pag, ")
            sql.AppendLine("		DataEmis_nfe, Descr_tnrr, Status_nfe, ValorTotNota_nfe, DataSaiEnt_nfe, NumNfAux_nfe, Especie_nfe, Serie_nfe, EmpresaEscr_nfe,")
            sql.AppendLine("		CodigoTtsr_nfe, NatRend, Tipo_pes, Cpf_pes, Nome_pes, NumCimp, NotasFiscaisEnt.Obra_nfe, NotasFiscaisEnt.Empresa_nfe,")
            sql.AppendLine("		NotasFiscaisEnt.Num_nfe, NotasFiscaisEnt.CodPes_nfe, DataEmissao_Pag, StatusParc_proc")
            ' NFPagamento holds both branches before the tax type lookup.
            sql.AppendLine(") AS NFPagamento")
            ' These INNER JOINs supply TipoImposto_imp for the pivot. A row whose NumCimp is NULL
            ' or matches no CodigoImposto is dropped here, including IR rows of invoices with a
            ' NULL NumCimpIRRF_nfets.
            sql.AppendLine("INNER JOIN CodigoImposto ")
            sql.AppendLine("	ON NFPagamento.NumCimp = CodigoImposto.Num_Cimp")
            sql.AppendLine("INNER JOIN TipoImposto")
            sql.AppendLine("	ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp")
            ' Final grouping gives one table row per installment, invoice, nature, beneficiary,
            ' payment month and status. NumCimp is not a key, so all tax codes merge into the
            ' pivoted columns. Rows that differ only in StatusParc_proc stay separate, for example
            ' an open provisioned IR row and a paid PCC row.
            sql.AppendLine("GROUP BY Empresa_proc, Obra_Proc, Num_Proc, DataEmis_nfe, Descr_tnrr, Status_nfe, NumParc_Proc,")
            sql.AppendLine("	ValorTotNota_nfe, DataSaiEnt_nfe, NumNfAux_nfe, Especie_nfe, Serie_nfe, EmpresaEscr_nfe,")
            sql.AppendLine("	CodigoTtsr_nfe, NatRend, Tipo, Beneficiario, NomeBeneficiario, ")
            sql.AppendLine("	NFPagamento.DataPagamento, Obra_nfe, Empresa_nfe, Num_nfe, CodPes_nfe, StatusParc_proc")

            Try
                ' The statement runs as plain command text (adCmdText), and the created table is
                ' the method's only output.
                notasFiscaisEnt.ExecuteSql(sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                ' Throw without an argument passes any database error to the caller with its
                ' original stack trace.
                Throw
            End Try
        End Sub

    End Class
End Namespace
