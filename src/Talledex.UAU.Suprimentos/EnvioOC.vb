' Builds a JSON purchase-order file for each queued order, posts it to the supplier's EDI
' endpoint, and keeps a local copy of each file that was accepted. A header query and an item
' query are built as text, run through SqlClientEntity, and mapped into an ArquivoEnvio that is
' then serialized. The public EnviarOC loops over the queued orders and calls the private EnviarOC
' for each one. That method calls GerarArquivoEnvioOC, which fills the shared Arquivo, Rota and
' Chave, and then reads them back to make the HTTP POST. The outcome of each send lives in the
' in-memory order list until the status methods write it to the database.
Imports Talledex.UAU.Comp.Utilitarios.Web
Imports Talledex.UAU.Comp.Utilitarios.Web.JSON
Imports Talledex.UAU.Comp
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Net.Http
Imports Talledex.UAU.Fiscal.Utilitarios
Imports System.IO
Imports System.DateTime
Imports System.Text
Imports Talledex.UAU.Helpers.Extensions


''' <summary>
''' COM-visible class that sends purchase orders to the supplier's EDI service. Expected order of
''' calls: AddOrdemCompra for each order, then EnviarOC(caminho), then AtualizarDadosStatusEnvioOC,
''' then AtualizarStatusEnvioOC to write the statuses to the database. Rota, Chave and Arquivo are
''' instance state that every send overwrites, so one instance handles one order at a time.
''' </summary>
<ComClass()>
Public Class EnvioOC

#Region "Propriedades e variáveis"
    ''' <summary>
    ''' Holds the JSON of the order built most recently, or "" when its header query found no row.
    ''' The private EnviarOC posts exactly this text and writes it to disk, so it must be read
    ''' before the next order is built.
    ''' </summary>
    Public Property Arquivo As String
    ''' <summary>
    ''' Trimmed Url_ci of the current order's supplier integration. It becomes the HttpClient
    ''' BaseAddress and also appears in the connection-failure message.
    ''' </summary>
    Private Property Rota As String
    ''' <summary>
    ''' Trimmed Chave_ci of the same integration, sent as the APIKey request header.
    ''' </summary>
    Private Property Chave As String
    ''' <summary>
    ''' Created with the instance and filled by AddOrdemCompra. Nothing in this class removes
    ''' entries, so each EnviarOC call walks every order queued so far, and each status method walks
    ''' the whole list as well.
    ''' </summary>
    Private _OrdensDeCompra As List(Of DadosOrdemCompra) = New List(Of DadosOrdemCompra)
#End Region

    ''' <summary>
    ''' Queues an order for EnviarOC. Status starts at 0 and nothing is checked against the database
    ''' here.
    ''' </summary>
    Public Sub AddOrdemCompra(empresa As Short, obra As String, ordemCompra As Integer)
        Try
            _OrdensDeCompra.Add(New DadosOrdemCompra() With {
            .Empresa = empresa,
            .Obra = obra,
            .NumeroOC = ordemCompra
        })
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Changes nothing but the Status values in the list and has no database or network access. An
    ''' empty list makes it a no-op.
    ''' </summary>
    Public Sub AtualizarDadosStatusEnvioOC()
        Try
            _OrdensDeCompra.ForEach(Sub(x)
                                        ' Maps the in-memory status after a send run: 1 (sent in
                                        ' this run) becomes 2, and anything else, including the
                                        ' initial 0, becomes 3. Calling it twice turns a 2 into 3,
                                        ' which AtualizarStatusEnvioOC then writes as 0. It must
                                        ' therefore run exactly once, between EnviarOC and
                                        ' AtualizarStatusEnvioOC.
                                        x.Status = If(x.Status = 1, 2, 3)
                                    End Sub)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Consulta SQL"
    ''' <summary>
    ''' Builds the item query with the values written into the SQL text rather than bound as
    ''' parameters. empresa and ordemCompra are numeric types, so they format as plain digits, and
    ''' only obra needs escaping. The query returns one row per order item and joins the input
    ''' description, barcode, brand and tax columns.
    ''' </summary>
    Private Function GerarSqlConsultaDadosItensPedidoParaEnvioOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer) As String
        Dim sql As String = String.Empty
        ' Doubles single quotes so an obra code containing a quote stays inside the '...' literals
        ' that the SQL places it in.
        Dim obraSql As String = Replace(obra, "'", "''")
        ' If the placeholders ever outnumbered the eight arguments, String.Format would throw
        ' FormatException, and the Catch passes that on unchanged.
        Try
            ' The argument list must match the placeholders {0} to {7} in order: empresa, obra,
            ' empresa, obra, OC, empresa, obra, OC. Inserting a placeholder shifts every later
            ' one. GROUP BY is needed because of the MAX over the barcode. VlTotal includes the
            ' extra quantity: Qtde 10, QtdeAMais 2 and Preco 5 give 60. The brand comes from the
            ' quotation first, then the requisition, then ''.
            sql = String.Format("SELECT Item_Ioc,
                            CodInsumo_Ioc,
                            InsumosGeral.Descr_Ins,
                            ISNULL(Qtde_Ioc, 0) Qtde_Ioc,
                            ISNULL(Unidade_Ioc, '') Unidade_Ioc,
                            ISNULL(Preco_Ioc, 0) Preco_Ioc,
                            ISNULL(((ItensOrdemCompra.Qtde_Ioc + ItensOrdemCompra.QtdeAMais_Ioc) * ItensOrdemCompra.Preco_Ioc), 0) AS VlTotal,
                            ISNULL(MAX(igcb.CodigoBarra_InsBarra), '') CodigoBarra_InsBarra,
		                    COALESCE(marcaCotacao.Marca_item, marcaRequisicao.Marca_Temp, '') Marca,
                            porcIpi_Ioc AS PercentualIPI,
                            porcIcms_Ioc AS PercentualICMS,
                            valoripi_Ioc AS ValorIPI,
                            valoricms_Ioc AS ValorICMS
                    FROM ItensOrdemCompra
                    LEFT JOIN (SELECT Cod_ins, Descr_ins FROM InsumosGeral
			                    UNION
                                SELECT Cod_comp, Descr_comp
                                FROM  Composicoes) AS InsumosGeral
                    ON  ItensOrdemCompra.CodInsumo_Ioc = InsumosGeral.Cod_Ins
                    left join (SELECT igcb.CodIns_InsBarra, igcb.CodigoBarra_InsBarra 
				                    FROM InsGeralCodigoBarra AS igcb
                                    ) igcb	 
                    on igcb.CodIns_InsBarra = InsumosGeral.Cod_ins
                    outer apply (
				                    SELECT Marca_item
				                    FROM ItensCotacao
				                    INNER JOIN ItensSimuladosConf
				                    ON ItensCotacao.Empresa_item = ItensSimuladosConf.Empresa_Simc 
				                     AND ItensCotacao.CodIns_item = itensSimuladosConf.CodIns_Simc 
				                     AND ItensCotacao.NumCot_item = itensSimuladosConf.Cotacao_simc
				                     AND ItensCotacao.CondPag_item = itenssimuladosconf.Condicao_Simc
				                    WHERE Empresa_item = {0}
				                     AND CodIns_item = ItensOrdemCompra.CodInsumo_Ioc
				                     AND NumCot_item = ItensOrdemCompra.Cotacao_Ioc
				                     AND ItensSimuladosConf.Obra_Simc = '{1}'
			                    ) marcaCotacao
                    outer apply (
				                    SELECT TOP 1 
						                    ItensCot_temp.Marca_Temp
				                    From RequisicaoCompra
				                    INNER JOIN OrdemCompra 
				                       ON NumeroOC_Ocp = RequisicaoCompra.NumOC_ReqComp 
				                       AND OrdemCompra.Empresa_Ocp = RequisicaoCompra.Empresa_ReqComp 
				                       AND OrdemCompra.Obra_Ocp = RequisicaoCompra.Obra_ReqComp 
				                    INNER JOIN ItensCot_temp 
				                       ON Empresa_temp = Empresa_ReqComp 
				                       AND Obra_temp = Obra_ReqComp 
				                       AND NumPedido_temp = NumPed_ReqComp 
				                    WHERE Empresa_ReqComp = {2}
				                       AND Obra_ReqComp = '{3}'
				                       AND NumOC_ReqComp = {4}
				                       AND Insumo_temp = ItensOrdemCompra.CodInsumo_Ioc
			                    ) marcaRequisicao
                    WHERE Empresa_Ioc = {5}
                    AND Obra_Ioc = '{6}'
                    AND NumeroOc_Ioc = {7}
                    GROUP BY
                        Item_Ioc,
                        CodInsumo_Ioc,
                        InsumosGeral.Descr_Ins,
                        Qtde_Ioc,
                        Unidade_Ioc,
                        Preco_Ioc,
                        ((ItensOrdemCompra.Qtde_Ioc + ItensOrdemCompra.QtdeAMais_Ioc) * ItensOrdemCompra.Preco_Ioc),
	                    marcaCotacao.Marca_item,
	                    marcaRequisicao.Marca_Temp,
                        porcIpi_Ioc ,
                        porcIcms_Ioc ,
                        valoripi_Ioc ,
                        valoricms_Ioc,
                        insumosGeral.cod_ins
                    ORDER BY InsumosGeral.Cod_Ins", empresa, obraSql, empresa, obraSql, ordemCompra, empresa, obraSql, ordemCompra)

            ' Only returns the text. ConsultarDadosItensPedidoParaEnvioOC is what runs it.
            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the header query for one order. Several address sources are combined with COALESCE in
    ''' a fixed priority. The delivery address tries the quotation's configured source first, then
    ''' the obra's ConfigGerais choice, then the obra's own delivery address. For example, when the
    ''' quotation's TipoEndEntrega_coc is 1, the row tagged OrigemEndereco 1 (the company) wins. The
    ''' billing block is chosen by tipo_Ocp: 0 takes the company's data and 1 takes the supplier's
    ''' main address and commercial phone. The payment text is a fixed prefix chosen by TipoPgto_Ocp
    ''' plus ObsPag_Ocp, so 6 with the note "30 dias" gives "Pagamento via PIX. 30 dias".
    ''' </summary>
    Public Function GerarSqlConsultaDadosPedidoParaEnvioOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer) As String
        Dim sql As String = String.Empty
        ' Same quote doubling as in the item query, because obra appears inside quoted literals.
        Dim obraSql As String = Replace(obra, "'", "''")
        ' In the header query, TabTotal rounds each line to two decimals before summing, while the
        ' item query's VlTotal is not rounded. The header Total can therefore differ in the last
        ' cent from the sum of the item totals. HistoricoDtEntrega takes the latest delivery date,
        ' and a NULL process number is counted as 0, so it passes the ">= 0" filter.
        Try
            ' The twelve arguments fill {0} to {11} in this order: empresa, obra, empresa, obra,
            ' OC, empresa, obra, empresa, OC, empresa, obra, OC. Note that {7} is empresa and {8}
            ' is the OC.
            sql = String.Format("SELECT NumeroOC_Ocp,
                           OrdemCompra.Empresa_Ocp,
                           CASE
                               WHEN TemFrete_Ocp = 1 THEN 'CIF'
                               WHEN TemFrete_Ocp IN (0,
                                                     2,
                                                     3) THEN 'FOB'
                               ELSE NULL
                           END tipoFrete,
                           Empresas.CGC_emp,
                           Empresas.Codigo_emp,
                           Empresas.Desc_emp,
                           Pessoas.cpf_pes,
                           Pessoas.nome_pes,
                           ISNULL(Pessoas.IntegradoEDI_pes, 0) IntegradoEDI_pes,
                           ISNULL(Empresas.IE_emp, '') IE_emp,
                           ISNULL(Empresas.InscrMunic_emp, '') InscrMunic_emp,
                           COALESCE(EnderecoEntregaConfigCotacao.endereco, EnderecoEntregaConfigObra.endereco, EnderecoEntregaObraOrdemCompra.endereco, '') endereco,
                           COALESCE(EnderecoEntregaConfigCotacao.setor, EnderecoEntregaConfigObra.setor, EnderecoEntregaObraOrdemCompra.setor, '') setor,
                           COALESCE(EnderecoEntregaConfigCotacao.cidade, EnderecoEntregaConfigObra.cidade, EnderecoEntregaObraOrdemCompra.cidade, '') cidade,
                           COALESCE(EnderecoEntregaConfigCotacao.UF, EnderecoEntregaConfigObra.UF, EnderecoEntregaObraOrdemCompra.UF, '') UF,
                           COALESCE(EnderecoEntregaConfigCotacao.CEP, EnderecoEntregaConfigObra.CEP, EnderecoEntregaObraOrdemCompra.CEP, '') CEP,
                           COALESCE(EnderecoEntregaConfigCotacao.numeroEndereco, EnderecoEntregaConfigObra.numeroEndereco, '') numeroEndereco,
	                       COALESCE(EnderecoPagamentoConfigCotacao.endereco, EnderecoPagamentoConfigObra.endereco, EnderecoEntregaObraOrdemCompra.endereco, '') enderecoPagamento,
	                       COALESCE(EnderecoPagamentoConfigCotacao.setor, EnderecoPagamentoConfigObra.setor, EnderecoEntregaObraOrdemCompra.setor, '') BairroPagamento, 
	                       COALESCE(EnderecoPagamentoConfigCotacao.cidade, EnderecoPagamentoConfigObra.cidade, EnderecoEntregaObraOrdemCompra.cidade, '') CidadePagamento, 
	                       COALESCE(EnderecoPagamentoConfigCotacao.UF, EnderecoPagamentoConfigObra.UF, EnderecoEntregaObraOrdemCompra.UF, '') UFPagamento,
	                       COALESCE(EnderecoPagamentoConfigCotacao.CEP, EnderecoPagamentoConfigObra.CEP, EnderecoEntregaObraOrdemCompra.CEP, '') CEPPagamento,
	                       COALESCE(EnderecoPagamentoConfigCotacao.numeroEndereco, EnderecoPagamentoConfigObra.numeroEndereco, '') NumeroPagamento,
	                       COALESCE(EnderecoPagamentoConfigCotacao.complementoEndereco, EnderecoPagamentoConfigObra.complementoEndereco, '') ComplementoPagamento,
                           ISNULL(OrdemCompra.DataGer_Ocp, '01/01/1900') DataGer_Ocp,
                           ISNULL(HistoricoDtEntrega.DataEntrega_HDt, '01/01/1900') DataEntrega_HDt,
                           ISNULL(TabTotal.Total, 0) Total,
                           ISNULL(OrdemCompra.Obs_Ocp, '') Obs_Ocp,
                           OrdemCompra.StatusEnvio_Ocp,
                           ConfigIntegracoes.Url_ci,
                           ConfigIntegracoes.Chave_ci,
                           EnderecoEntregaObraOrdemCompra.Cod_obr,
                           EnderecoEntregaObraOrdemCompra.Descr_obr,        
	                       endereco_faturamento.*,
	                       ISNULL(contato_Ocp, '') ContatoFaturamento,
	                       CASE 
			                    WHEN TipoPgto_Ocp = 1 THEN 'Pagamento em carteira. ' + ISNULL(ObsPag_Ocp, '')
			                    WHEN TipoPgto_Ocp = 2 THEN 'Pagamento em cobrança bancária. ' + ISNULL(ObsPag_Ocp, '')
			                    WHEN TipoPgto_Ocp = 3 THEN 'Pagamento com crédito em conta. ' + ISNULL(ObsPag_Ocp, '')
			                    WHEN TipoPgto_Ocp = 4 THEN 'Pagamento com depósito em conta. ' + ISNULL(ObsPag_Ocp, '')
			                    WHEN TipoPgto_Ocp = 5 THEN 'Pagamento com cartão de crédito. ' + ISNULL(ObsPag_Ocp, '')
			                    WHEN TipoPgto_Ocp = 6 THEN 'Pagamento via PIX. ' + ISNULL(ObsPag_Ocp, '')
			                    ELSE ObsPag_Ocp
	                       END CondicoesPagamento,
	                       CASE 
			                    WHEN TemFrete_Ocp = 0 THEN 'FOB - Material a retirar. ' + ISNULL(ObsEntreg_Ocp, '')
			                    WHEN TemFrete_Ocp = 1 THEN 'CIF - Frete por conta do emitente. ' + ISNULL(ObsEntreg_Ocp, '')
			                    WHEN TemFrete_Ocp = 2 THEN 'FOB - Frete a pagar incluso. ' + ISNULL(ObsEntreg_Ocp, '')
			                    WHEN TemFrete_Ocp = 3 THEN 'FOB - Frete a pagar para transportadora. ' + ISNULL(ObsEntreg_Ocp, '')
			                    ELSE ObsEntreg_Ocp
	                       END CondicoesEntrega,
	                       ISNULL(EndPag_Ocp, '') EnderecoPagamento,
	                       Desc_Ocp AS DescontoGeral,
	                       ISNULL(cfge.valor_cfg, '') ObservacaoEmpresa,
                           CASE 
                                WHEN cfgf.valor_cfg IS NOT NULL THEN cfgf.valor_cfg + char(13)+char(10) + char(13)+char(10) + COALESCE(ObsOCForn_obrSup,'')
                                ELSE COALESCE(ObsOCForn_obrSup,'')
                           END ObservacaoFornecedor,
                           IsNULL(NumCot_ocp, 0) Cotacao,
	                       NumContrato.contrato_Proc NumeroContrato
                    FROM OrdemCompra
                    LEFT JOIN Cotacao AS c ON c.Empresa_cot = OrdemCompra.Empresa_Ocp
                                              AND c.Num_cot = OrdemCompra.NumCot_Ocp
                    LEFT JOIN ComentObraCot AS coc ON coc.Empresa_coc = c.Empresa_cot
                                                   AND coc.NumCot_coc = c.Num_cot
                    INNER JOIN
                      (SELECT Empresa_Ioc,
                              Obra_Ioc,
                              NumeroOC_Ioc,
                              SUM(ROUND((Qtde_Ioc + QtdeAMais_Ioc) * Preco_Ioc, 2)) AS Total,
                              SUM(ROUND(Qtde_Ioc * Preco_Ioc, 2)) AS TotalOrigItens
                       FROM ItensOrdemCompra
                       INNER JOIN Fn_ListEmpObr('{0}|{1}', ',') AS EmpObr ON ItensOrdemCompra.Empresa_Ioc = EmpObr.empresa
                       AND ItensOrdemCompra.Obra_Ioc = EmpObr.Obra
                       GROUP BY Empresa_Ioc,
                                Obra_Ioc,
                                NumeroOC_Ioc) AS TabTotal ON TabTotal.Empresa_Ioc = OrdemCompra.Empresa_Ocp
                                                             AND TabTotal.Obra_Ioc = OrdemCompra.Obra_Ocp
                                                             AND TabTotal.NumeroOC_Ioc = OrdemCompra.NumeroOC_Ocp
                    INNER JOIN Empresas AS Empresas ON empresas.codigo_emp = Empresa_Ocp
                    LEFT JOIN Pessoas ON OrdemCompra.CodForn_Ocp = Pessoas.Cod_pes
                    LEFT JOIN ConfigIntegracoes ON ConfigIntegracoes.Num_ci = Pessoas.IntegradoEDI_pes
                    LEFT JOIN Pessoas AS Pessoas1 ON OrdemCompra.Empresa_Ocp = Pessoas1.Cod_pes
                    LEFT JOIN vwDadosProc ON vwDadosProc.Empresa_dproc = OrdemCompra.Empresa_Ocp
                                             AND vwDadosProc.Obra_dproc = OrdemCompra.Obra_Ocp
                                             AND vwdadosproc.NumOc_dproc = OrdemCompra.NumeroOC_Ocp
                    LEFT JOIN ConfigEmpresas cfge ON cfge.Configuracao_Cfg = case when vwDadosProc.TipoProc_dproc <> 26 then 'WObsEmpresaOc' else 'WObsEmpresaOs' end and cfge.CodEmp_Cfg = vwDadosProc.Empresa_dproc 
                    LEFT JOIN ConfigEmpresas cfgf ON cfgf.Configuracao_Cfg = case when vwDadosProc.TipoProc_dproc <> 26 then 'WObsFornecedorOc' else 'WObsEmpresaOs' end and cfgf.CodEmp_Cfg = vwDadosProc.Empresa_dproc 
                    LEFT JOIN
                      (SELECT TOP 1 HistoricoDtEntrega.DataEntrega_HDt,
                                  HistoricoDtEntrega.Empresa_HDt,
                                  HistoricoDtEntrega.Obra_HDt,
                                  HistoricoDtEntrega.NumOC_HDt
                       FROM HistoricoDtEntrega
                       WHERE HistoricoDtEntrega.Empresa_HDt = {2}
                         AND HistoricoDtEntrega.Obra_HDt = '{3}'
                         AND HistoricoDtEntrega.NumOC_HDt = {4}
                         AND ISNULL(HistoricoDtEntrega.NumProc_HDt, 0) >= 0
                       ORDER BY HistoricoDtEntrega.DataEntrega_HDt DESC) HistoricoDtEntrega ON HistoricoDtEntrega.Empresa_HDt = OrdemCompra.Empresa_Ocp
                                                                                               AND HistoricoDtEntrega.Obra_HDt = OrdemCompra.Obra_Ocp
                                                                                               AND HistoricoDtEntrega.NumOC_HDt = OrdemCompra.NumeroOC_Ocp
                    LEFT JOIN ObraSuprimentos ON Empresa_obrSup = empresa_ocp AND obra_obrSup = obra_ocp
                    OUTER APPLY
                      (SELECT TOP 1 EnderecoEntrega.*
                       FROM
                         (SELECT o.enderEntr_obr endereco, o.setorEntr_obr setor, o.cidEntr_obr cidade, o.ufEntr_obr UF, o.cepEntr_obr CEP, '' numeroEndereco, 0 OrigemEndereco
                          FROM Obras AS o
                          WHERE o.cod_obr = OrdemCompra.Obra_Ocp
                            AND o.Empresa_obr = OrdemCompra.Empresa_Ocp
                          UNION ALL SELECT e.Endereco_emp endereco, e.Setor_emp setor, e.Cidade_emp cidade, e.UF_emp UF, e.CEP_emp CEP, e.NumEnd_emp numeroEndereco, 1 OrigemEndereco
                          FROM Empresas AS e
                          WHERE e.Codigo_emp = OrdemCompra.Empresa_Ocp
                          UNION ALL SELECT e.Endereco_emp endereco, e.Setor_emp setor, e.Cidade_emp cidade, e.UF_emp UF, e.CEP_emp CEP, e.NumEnd_emp numeroEndereco, 2 OrigemEndereco
                          FROM Empresas AS e
                          WHERE e.Codigo_emp = OrdemCompra.EmpPaga_Ocp
                          UNION ALL SELECT e.Endereco_emp endereco, e.Setor_emp setor, e.Cidade_emp cidade, e.UF_emp UF, e.CEP_emp CEP, e.NumEnd_emp numeroEndereco, 3 OrigemEndereco
                          FROM Empresas AS e
                          WHERE e.Codigo_emp = OrdemCompra.EmpFatura_Ocp ) EnderecoEntrega
                       LEFT JOIN ConfigGerais 
                       ON ConfigGerais.Item_cfg = 'EndEntrega'
                       AND ConfigGerais.Configuracao_cfg = 'ENObra' + OrdemCompra.Obra_Ocp
                       AND ConfigGerais.Valor_cfg = EnderecoEntrega.OrigemEndereco
                       WHERE ConfigGerais.Valor_cfg IS NOT NULL ) EnderecoEntregaConfigObra   
                    OUTER APPLY
                      (SELECT TOP 1 EnderecoEntregaConfigCotacao.*
                       FROM
                         (SELECT o.enderEntr_obr endereco, o.setorEntr_obr setor, o.cidEntr_obr cidade, o.ufEntr_obr UF, o.cepEntr_obr CEP, '' numeroEndereco, 0 OrigemEndereco
                          FROM Obras AS o
                          WHERE o.Empresa_obr = coc.Empresa_coc
                            AND o.cod_obr = coc.CodObra_coc
                          UNION ALL SELECT e.Endereco_emp endereco, e.Setor_emp setor, e.Cidade_emp cidade, e.UF_emp UF, e.CEP_emp CEP, e.NumEnd_emp numeroEndereco, 1 OrigemEndereco
                          FROM Empresas AS e
                          WHERE e.Codigo_emp = coc.Empresa_coc
                          UNION ALL SELECT pe.Endereco_pend, pe.Bairro_pend, pe.Cidade_pend, pe.UF_pend, pe.CEP_pend, pe.NumEnd_pend, 3 OrigemEndereco
                          FROM Pessoas AS p
                          INNER JOIN PesEndereco AS pe ON pe.CodPes_pend = p.cod_pes
                          WHERE p.cod_pes = coc.EmpPaga_coc
                            AND pe.Tipo_pend = 0
                          UNION ALL SELECT pe.Endereco_pend, pe.Bairro_pend, pe.Cidade_pend, pe.UF_pend, pe.CEP_pend, pe.NumEnd_pend, 3 OrigemEndereco
                          FROM Pessoas AS p
                          INNER JOIN PesEndereco AS pe ON pe.CodPes_pend = p.cod_pes
                          INNER JOIN Obras ON Obras.EmpPaga_obr = p.cod_pes
                          WHERE Obras.Empresa_obr = coc.Empresa_coc
                            AND Obras.cod_obr = coc.CodObra_coc
                          UNION ALL SELECT pe.Endereco_pend, pe.Bairro_pend, pe.Cidade_pend, pe.UF_pend, pe.CEP_pend, pe.NumEnd_pend, 4 OrigemEndereco
                          FROM Pessoas AS p
                          INNER JOIN PesEndereco AS pe ON pe.CodPes_pend = p.cod_pes
                          WHERE p.cod_pes = coc.EmpFatura_coc
                            AND pe.Tipo_pend = 0
                          UNION ALL SELECT pe.Endereco_pend, pe.Bairro_pend, pe.Cidade_pend, pe.UF_pend, pe.CEP_pend, pe.NumEnd_pend, 4 OrigemEndereco
                          FROM Pessoas AS p
                          INNER JOIN PesEndereco AS pe ON pe.CodPes_pend = p.cod_pes
                          INNER JOIN Obras ON Obras.EmpFatura_obr = p.cod_pes
                          WHERE Obras.Empresa_obr = coc.Empresa_coc
                            AND Obras.cod_obr = coc.CodObra_coc ) EnderecoEntregaConfigCotacao
                       WHERE EnderecoEntregaConfigCotacao.OrigemEndereco = coc.TipoEndEntrega_coc ) EnderecoEntregaConfigCotacao
                    OUTER APPLY (SELECT TOP 1 EnderecoPagamento.* FROM (
				                    SELECT o.enderEntr_obr endereco, o.setorEntr_obr setor, o.cidEntr_obr cidade, o.ufEntr_obr UF, o.cepEntr_obr CEP, '' numeroEndereco,'' complementoEndereco, 0 OrigemEndereco
				                    FROM Obras AS o
				                    WHERE o.cod_obr = OrdemCompra.Obra_Ocp AND o.Empresa_obr = OrdemCompra.Empresa_Ocp
				                    UNION ALL 
				                    SELECT e.Endereco_emp endereco, e.Setor_emp setor, e.Cidade_emp cidade, e.UF_emp UF, e.CEP_emp CEP, e.NumEnd_emp numeroEndereco,'' complementoEndereco, 1 OrigemEndereco
				                    FROM Empresas AS e
				                    WHERE e.Codigo_emp = OrdemCompra.Empresa_Ocp
				                    UNION ALL 
				                    SELECT e.Endereco_emp endereco, e.Setor_emp setor, e.Cidade_emp cidade, e.UF_emp UF, e.CEP_emp CEP, e.NumEnd_emp numeroEndereco,'' complementoEndereco, 2 OrigemEndereco
				                    FROM Empresas AS e
				                    WHERE e.Codigo_emp = OrdemCompra.EmpPaga_Ocp
				                    UNION ALL 
				                    SELECT e.Endereco_emp endereco, e.Setor_emp setor, e.Cidade_emp cidade, e.UF_emp UF, e.CEP_emp CEP, e.NumEnd_emp numeroEndereco,'' complementoEndereco, 3 OrigemEndereco
				                    FROM Empresas AS e
				                    WHERE e.Codigo_emp = OrdemCompra.EmpFatura_Ocp	
			                    ) EnderecoPagamento
			                    LEFT JOIN ConfigGerais
			                    ON ConfigGerais.Item_cfg = 'EndCobranca'
			                    AND ConfigGerais.Configuracao_cfg = 'ENObra' + OrdemCompra.Obra_Ocp
			                    AND ConfigGerais.Valor_cfg = EnderecoPagamento.OrigemEndereco
			                    WHERE ConfigGerais.Valor_cfg IS NOT NULL
		                    )  EnderecoPagamentoConfigObra
                    OUTER APPLY (SELECT TOP 1 EnderecoPagamentoConfigCotacao.* FROM (
				                    SELECT o.enderEntr_obr endereco, o.setorEntr_obr setor, o.cidEntr_obr cidade, o.ufEntr_obr UF, o.cepEntr_obr CEP, '' numeroEndereco, '' complementoEndereco, 0 OrigemEndereco
				                    FROM Obras AS o
				                    WHERE o.Empresa_obr = coc.Empresa_coc AND o.cod_obr = coc.CodObra_coc
				                    UNION ALL 
				                    SELECT e.Endereco_emp endereco, e.Setor_emp setor, e.Cidade_emp cidade, e.UF_emp UF, e.CEP_emp CEP, e.NumEnd_emp numeroEndereco, '' complementoEndereco, 1 OrigemEndereco
				                    FROM Empresas AS e 
				                    WHERE e.Codigo_emp = coc.Empresa_coc
				                    UNION ALL 
				                    SELECT pe.Endereco_pend, pe.Bairro_pend, pe.Cidade_pend, pe.UF_pend, pe.CEP_pend, pe.NumEnd_pend, pe.complEndereco_pend, 3 OrigemEndereco
				                    FROM Pessoas AS p
				                    INNER JOIN PesEndereco AS pe ON pe.CodPes_pend = p.cod_pes
				                    WHERE p.cod_pes = coc.EmpPaga_coc 
				                    AND pe.Tipo_pend = 0
				                    UNION ALL
				                    SELECT pe.Endereco_pend, pe.Bairro_pend, pe.Cidade_pend, pe.UF_pend, pe.CEP_pend, pe.NumEnd_pend, pe.complEndereco_pend, 3 OrigemEndereco 
				                    FROM Pessoas AS p
				                    INNER JOIN PesEndereco AS pe ON pe.CodPes_pend = p.cod_pes			
				                    INNER JOIN Obras ON Obras.EmpPaga_obr = p.cod_pes
				                    WHERE Obras.Empresa_obr = coc.Empresa_coc AND Obras.cod_obr = coc.CodObra_coc 
				                    UNION ALL 
				                    SELECT pe.Endereco_pend, pe.Bairro_pend, pe.Cidade_pend, pe.UF_pend, pe.CEP_pend, pe.NumEnd_pend, pe.complEndereco_pend, 4 OrigemEndereco
				                    FROM Pessoas AS p
				                    INNER JOIN PesEndereco AS pe ON pe.CodPes_pend = p.cod_pes
				                    WHERE p.cod_pes = coc.EmpFatura_coc 
				                    AND pe.Tipo_pend = 0 
				                    UNION ALL
				                    SELECT pe.Endereco_pend, pe.Bairro_pend, pe.Cidade_pend, pe.UF_pend, pe.CEP_pend, pe.NumEnd_pend, pe.complEndereco_pend, 4 OrigemEndereco 
				                    FROM Pessoas AS p
				                    INNER JOIN PesEndereco AS pe ON pe.CodPes_pend = p.cod_pes			
				                    INNER JOIN Obras ON Obras.EmpFatura_obr = p.cod_pes
				                    WHERE Obras.Empresa_obr = coc.Empresa_coc AND Obras.cod_obr = coc.CodObra_coc 
			                    ) EnderecoPagamentoConfigCotacao 
                                WHERE EnderecoPagamentoConfigCotacao.OrigemEndereco = coc.TipoEndPgto_coc
		                        )  EnderecoPagamentoConfigCotacao
                    OUTER APPLY
                      (SELECT o.Cod_obr, o.Descr_obr, o.enderEntr_obr endereco, o.setorEntr_obr setor, o.cidEntr_obr cidade, o.ufEntr_obr UF, o.cepEntr_obr CEP, '' numeroEnderec
                       FROM Obras AS o
                       WHERE o.Empresa_obr = OrdemCompra.Empresa_Ocp
                         AND o.cod_obr = OrdemCompra.Obra_Ocp ) EnderecoEntregaObraOrdemCompra
                    OUTER APPLY (SELECT * fROM (
				                    SELECT ISNULL(Endereco_emp, '') EnderecoFaturamento,
						                    ISNULL(Setor_emp, '') BairroFaturamento,
						                    ISNULL(Cidade_emp, '') CidadeFaturamento,
						                    ISNULL(Uf_emp, '') UFFaturamento,
						                    ISNULL(cep_emp, '') CEPFaturamento,
						                    ISNULL(NumEnd_emp, '') NumeroFaturamento,
						                    '' ComplementoFaturamento,
						                    ISNULL(email_emp, '') EmailFaturamento,
						                    ISNULL(InscrMunic_emp, '') InscrMunicipalFaturamento,
						                    ISNULL(IE_emp, '') InscrEstadualFaturamento,
						                    ISNULL(fone_emp, '') FoneFaturamento, --lembrar de colocar o ddd		
						                    0 tipo
				                    FROM Empresas
				                    WHERE Codigo_emp = {5}
				                    UNION ALL 
					                    SELECT Top 1
					                        ISNULL(Endereco_pend, '') EnderecoFaturamento,
						                    ISNULL(Bairro_pend, '') BairroFaturamento,
						                    ISNULL(Cidade_pend, '') CidadeFaturamento,
						                    ISNULL(UF_pend, '') UFFaturamento,
						                    ISNULL(CEP_pend, '') CEPFaturamento,
						                    ISNULL(NumEnd_pend, '') NumeroFaturamento,
						                    ISNULL(ComplEndereco_pend, '') ComplementoFaturamento,
						                    ISNULL(Email_pes, '') EmailFaturamento,
						                    ISNULL(InscrMunic_pes, '') InscrMunicipalFaturamento,
						                    ISNULL(inscrest_pes, '') InscrEstadualFaturamento,
						                    CASE 
							                    WHEN fone_tel IS NOT NULL THEN '('+ddd_tel+')'+fone_tel
							                    ELSE ''
						                    END FoneFaturamento,
						                    1 tipo
				                    FROM Pessoas
				                    LEFT JOIN PesEndereco ON CodPes_pend = PESSOAS.cod_pes
				                    AND Tipo_pend = 0 /* TIPO DE ENDEREÇO PRINCIPAL */
				                    LEFT join pestel on pes_tel = pessoas.cod_pes AND tipo_tel = 1 /* TIPO COMERCIAL */
				                    WHERE cod_pes = OrdemCompra.CodForn_Ocp) endereco_faturamento WHERE endereco_faturamento.tipo = tipo_Ocp
			                    ) endereco_faturamento
                    outer apply (
				                    SELECT max(CASE WHEN Contrato_AdCont IS NULL THEN COALESCE(contrato_dProc, 0) ELSE (Contrato_AdCont) END) AS contrato_Proc, MAX(CodMed_dproc) AS CodMed_dproc
				                    FROM vwDadosProc
				                    LEFT JOIN AdiantamentoContrato 
				                       ON vwDadosProc.Empresa_dproc = AdiantamentoContrato.Empresa_AdCont 
				                       AND vwDadosProc.NumProc_dproc = NumProc_AdCont 
				                       AND vwDadosProc.Obra_dproc = Obra_AdCont
				                    WHERE  Obra_dproc = '{6}'
				                       AND Empresa_dproc = {7}
				                       AND NumOc_dproc =  {8}
			                    ) NumContrato
                    WHERE OrdemCompra.Empresa_Ocp = {9}
                    AND OrdemCompra.Obra_Ocp = '{10}'
                    AND OrdemCompra.NumeroOC_Ocp = {11}", empresa, obraSql, empresa, obraSql, ordemCompra, empresa, obraSql, empresa, ordemCompra, empresa, obraSql, ordemCompra)
            ' NumeroContrato in this query takes the advance contract when one exists and
            ' otherwise contrato_dProc or 0, with MAX over all process rows of the order.
            ' ObservacaoFornecedor puts the configured text, two CR/LF pairs and then the obra's
            ' supplier note.
            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Consultas"
    ''' <summary>
    ''' Uses a new SqlClientEntity on every call. The SQL text depends only on the three arguments.
    ''' </summary>
    Private Function ConsultarDadosItensPedidoParaEnvioOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer) As Recordset
        Dim _ent As New SqlClientEntity
        Dim sql As String = GerarSqlConsultaDadosItensPedidoParaEnvioOC(empresa, obra, ordemCompra)
        Try
            ' A new entity is built on every call, so no connection state carries over between the
            ' header query and the item query.
            Return _ent.LoadSqlRecordset(sql)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the single header row of the order, or an empty recordset when the order or its
    ''' items are not found.
    ''' </summary>
    Private Function ConsultarDadosPedidoParaEnvioOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer) As Recordset
        Dim _ent As New SqlClientEntity
        Dim sql As String = GerarSqlConsultaDadosPedidoParaEnvioOC(empresa, obra, ordemCompra)
        Try
            ' GerarArquivoEnvioOC reads fields only from the first row of this recordset.
            Return _ent.LoadSqlRecordset(sql)
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Fills Arquivo with the JSON file and loads Rota and Chave for the order. An early return
    ''' with a message leaves Arquivo, Rota and Chave as they were set by the previous order. When
    ''' no row is found, Arquivo becomes "" and no message is set.
    ''' </summary>
    Public Function GerarArquivoEnvioOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer) As ResultadoExecucao
        ' Builds the ArquivoEnvio from the header row and the item rows. It stores the serialized
        ' JSON in Arquivo and reports success only when no message was set. The private EnviarOC
        ' needs this method to have run first, because it posts whatever Arquivo, Rota and Chave
        ' hold at that moment.
        Dim conteudoArquivo As String = String.Empty
        Dim rsDados As Recordset
        Dim novoArquivo As New ArquivoEnvio
        Dim dataEntrega As DateTime
        Dim resultado As New ResultadoExecucao
        Try
            ' The header row decides whether anything is sent. Every check below runs against it
            ' before the item query is made.
            rsDados = ConsultarDadosPedidoParaEnvioOC(empresa, obra, ordemCompra)
            With rsDados
                ' Any nonzero count enters this branch, not only a positive one. With zero rows,
                ' the method skips straight to storing "" in Arquivo.
                If .RecordCount <> 0 Then
                    ' Stored statuses 1 and 2 both mean the order was already sent. A NULL status
                    ' is treated as not sent.
                    If Not IsDBNull(.Fields("StatusEnvio_Ocp").Value) AndAlso (New Byte() {1, 2}).Contains(CType(.Fields("StatusEnvio_Ocp").Value, Byte)) Then
                        resultado.Mensagem = $"O arquivo já foi enviado, verifique."
                        ' Returns before Rota and Chave are assigned, so the private EnviarOC
                        ' stops on the failed result and makes no request.
                        Return resultado
                    End If

                    ' The query turns a NULL IntegradoEDI_pes into 0. The same value selects the
                    ' ConfigIntegracoes row that supplies Url_ci and Chave_ci.
                    If .Fields("IntegradoEDI_pes").Value = 0 Then
                        resultado.Mensagem = String.Format("Ordem de compra: {0}", .Fields("NumeroOC_Ocp").Value)
                        resultado.Mensagem = $"O fornecedor {.Fields("nome_pes").Value} não está configurado para utilizar o recurso de envio de ordem de compra via EDI (nuvem), verifique."
                        resultado.Mensagem = " "
                        Return resultado
                    End If

                    ' Whitespace-only values fail here too, because the value is trimmed before
                    ' the comparison with "".
                    If .Fields("Url_ci").Value.trim = "" Then
                        resultado.Mensagem = $"A rota para envio da ordem de compra via EDI não foi devidamente configurada, verifique."
                        Return resultado
                    End If

                    ' Same blank rule as the URL. The key is only checked here, not validated
                    ' against the service.
                    If .Fields("Chave_ci").Value.trim = "" Then
                        resultado.Mensagem = $"A chave para a rota de envio da ordem de compra via EDI não foi devidamente configurada, verifique."
                        Return resultado
                    End If

                    ' The one delivery date is reused as DataEntregaItem for every item below.
                    dataEntrega = DateTime.Parse(CType(.Fields("DataEntrega_HDt").Value, String))
                    ' Rota and Chave are only assigned after both pass the blank checks above.
                    Me.Rota = CType(.Fields("Url_ci").Value.trim, String)
                    ' Both values are trimmed before storage, so spaces around the configured URL
                    ' never reach the Uri constructor.
                    Me.Chave = CType(.Fields("Chave_ci").Value.trim, String)

                    ' The inner With replaces the outer one, so recordset fields inside it are
                    ' reached through rsDados by name rather than by a leading dot.
                    With novoArquivo
                        ' Every order is sent as type "1".
                        .Header.TipoPedido = CType(1, String)
                        .Header.CNPJCliente = CType(rsDados.Fields("CGC_emp").Value, String)
                        .Header.RazaoSocialCliente = CType(rsDados.Fields("Desc_emp").Value, String)
                        ' The delivery CNPJ is the company's own CNPJ. The obra is identified only
                        ' through RazaoSocialEntrega.
                        .Header.CNPJEntrega = CType(rsDados.Fields("CGC_emp").Value, String)
                        .Header.CNPJFornecedor = CType(rsDados.Fields("cpf_pes").Value, String)
                        .Header.RazaoSocialFornecedor = CType(rsDados.Fields("nome_pes").Value, String)
                        ' Formatted as "code - description", e.g. "OBR1 - Residencial".
                        .Header.RazaoSocialEntrega = $"{rsDados.Fields("Cod_obr").Value} - {rsDados.Fields("Descr_obr").Value}"
                        ' Takes the company's state registration. The query has already turned a
                        ' NULL into "", so this cast always receives a string.
                        .Header.InscricaoEstadualEntrega = CType(rsDados.Fields("IE_emp").Value, String)
                        ' The delivery fields come from the COALESCE chain in the header query.
                        ' numeroEndereco has no obra fallback, so it is "" whenever the obra's own
                        ' address is used.
                        .Header.EnderecoEntrega = CType(rsDados.Fields("endereco").Value, String)
                        .Header.BairroEntrega = CType(rsDados.Fields("setor").Value, String)
                        .Header.CidadeEntrega = CType(rsDados.Fields("cidade").Value, String)
                        .Header.UFEntrega = CType(rsDados.Fields("UF").Value, String)
                        .Header.CEPEntrega = CType(rsDados.Fields("CEP").Value, String)
                        .Header.NumeroEntrega = CType(rsDados.Fields("numeroEndereco").Value, String)
                        .Header.ComplementoEntrega = "" 'NÃO TEM CAMPO DE ENDEREÇO DA OBRA POR ENQUANTO
                        .Header.NumeroPedido = CType(rsDados.Fields("NumeroOC_Ocp").Value, String)
                        ' The date goes through a string and back using the current culture. The
                        ' 01/01/1900 default reads the same whether day or month comes first.
                        .Header.DataEmissao = DateTime.Parse(CType(rsDados.Fields("DataGer_Ocp").Value, String))
                        .Header.DataEntrega = dataEntrega
                        .Header.CondicaoPagto = "" 'NÃO TEM ESSA INFORMAÇÃO NO ENTITY
                        ' tipoFrete is 'CIF' for TemFrete_Ocp 1 and 'FOB' for 0, 2 or 3.
                        .Header.TipoFrete = CType(rsDados.Fields("tipoFrete").Value, String)
                        ' This total includes QtdeAMais_Ioc, for example (10 + 2) × 5 = 60 for a
                        ' single line.
                        .Header.ValorTotalPedido = CType(rsDados.Fields("Total").Value, Double)
                        .Header.Observacao = CType(rsDados.Fields("Obs_Ocp").Value, String)
                        .Header.PedProgramado = ""
                        ' The billing fields below all come from the single endereco_faturamento
                        ' row matching tipo_Ocp. The query has already replaced its NULLs with "".
                        .Header.EnderecoFaturamento = CType(rsDados.Fields("EnderecoFaturamento").Value, String)
                        .Header.BairroFaturamento = CType(rsDados.Fields("BairroFaturamento").Value, String)
                        .Header.CidadeFaturamento = CType(rsDados.Fields("CidadeFaturamento").Value, String)
                        .Header.UFFaturamento = CType(rsDados.Fields("UFFaturamento").Value, String)
                        .Header.CEPFaturamento = CType(rsDados.Fields("CEPFaturamento").Value, String)
                        .Header.NumeroFaturamento = CType(rsDados.Fields("NumeroFaturamento").Value, String)
                        .Header.ComplementoFaturamento = CType(rsDados.Fields("ComplementoFaturamento").Value, String)
                        .Header.EmailFaturamento = CType(rsDados.Fields("EmailFaturamento").Value, String)
                        .Header.InscrMunicipalFaturamento = CType(rsDados.Fields("InscrMunicipalFaturamento").Value, String)
                        .Header.InscrEstadualFaturamento = CType(rsDados.Fields("InscrEstadualFaturamento").Value, String)
                        ' For a supplier this reads "(" + ddd + ")" + number, such as
                        ' "(11)55550000". For the company it is fone_emp exactly as stored.
                        .Header.FoneFaturamento = CType(rsDados.Fields("FoneFaturamento").Value, String)
                        .Header.ContatoFaturamento = CType(rsDados.Fields("ContatoFaturamento").Value, String)
                        ' Both condition texts start with the prefix chosen in the SQL CASE. For
                        ' example, TemFrete_Ocp 0 gives "FOB - Material a retirar. " followed by
                        ' ObsEntreg_Ocp.
                        .Header.CondicoesPagamento = CType(rsDados.Fields("CondicoesPagamento").Value, String)
                        .Header.CondicoesEntrega = CType(rsDados.Fields("CondicoesEntrega").Value, String)
                        .Header.EnderecoPagamento = CType(rsDados.Fields("EnderecoPagamento").Value, String)
                        .Header.BairroPagamento = CType(rsDados.Fields("BairroPagamento").Value, String)
                        .Header.CidadePagamento = CType(rsDados.Fields("CidadePagamento").Value, String)
                        .Header.UFPagamento = CType(rsDados.Fields("UFPagamento").Value, String)
                        .Header.CEPPagamento = CType(rsDados.Fields("CEPPagamento").Value, String)
                        .Header.NumeroPagamento = CType(rsDados.Fields("NumeroPagamento").Value, String)
                        .Header.ComplementoPagamento = CType(rsDados.Fields("ComplementoPagamento").Value, String)
                        .Header.DescontoGeral = CType(rsDados.Fields("DescontoGeral").Value, Double)
                        .Header.ObservacaoEmpresa = CType(rsDados.Fields("ObservacaoEmpresa").Value, String)
                        .Header.ObservacaoFornecedor = CType(rsDados.Fields("ObservacaoFornecedor").Value, String)
                        ' The query turns a missing quotation into 0, so orders created without a
                        ' quotation send Cotacao 0.
                        .Header.Cotacao = CType(rsDados.Fields("Cotacao").Value, Integer)
                        .Header.NumeroContrato = CType(rsDados.Fields("NumeroContrato").Value, Integer)
                    End With

                    ' Items arrive ordered by input code. Sequencial keeps the order's own item
                    ' number, not the position in this list.
                    rsDados = ConsultarDadosItensPedidoParaEnvioOC(empresa, obra, ordemCompra)
                    ' Reads until EOF, so an order with no item rows leaves Items empty. The
                    ' header query's INNER JOIN on item totals already rules that case out before
                    ' this point.
                    While Not rsDados.EOF
                        ' Quantidade takes only Qtde_Ioc, while ValorTotalItem also counts
                        ' QtdeAMais_Ioc. With Qtde 10, extra 2 and price 5, Quantidade ×
                        ' PrecoUnitario is 50 but ValorTotalItem is 60.
                        novoArquivo.Items.Add(New DadosItensPedido() With {.Sequencial = CType(rsDados.Fields("Item_Ioc").Value, Integer),
                                                                           .CodProdutoCliente = CType(rsDados.Fields("CodInsumo_Ioc").Value, String),
                                                                           .CodigoBarras = CType(rsDados.Fields("CodigoBarra_InsBarra").Value, String),
                                                                           .DescricaoProduto = CType(rsDados.Fields("Descr_Ins").Value, String),
                                                                           .Quantidade = CType(rsDados.Fields("Qtde_Ioc").Value, Double),
                                                                           .UnidadeMedida = CType(rsDados.Fields("Unidade_Ioc").Value, String),
                                                                           .PrecoUnitario = CType(rsDados.Fields("Preco_Ioc").Value, Double),
                                                                           .ValorTotalItem = CType(rsDados.Fields("VlTotal").Value, Double),
                                                                           .DataEntregaItem = dataEntrega,
                                                                           .Marca = CType(rsDados.Fields("Marca").Value, String),
                                                                           .PercentualIPI = CType(rsDados.Fields("PercentualIPI").Value, Double),
                                                                           .PercentualICMS = CType(rsDados.Fields("PercentualICMS").Value, Double),
                                                                           .ValorIPI = CType(rsDados.Fields("ValorIPI").Value, Double),
                                                                           .ValorICMS = CType(rsDados.Fields("ValorICMS").Value, Double)})
                        ' Without MoveNext the loop would never reach EOF.
                        rsDados.MoveNext()
                    End While
                    ' Serialized only after all items have been added, so Arquivo always holds a
                    ' complete order or "".
                    conteudoArquivo = JSONSerializador(Of ArquivoEnvio).SerializarPadrao(novoArquivo, False)
                End If
            End With
            ' This is reached both after a full build and when no header row was found. Arquivo
            ' ends up holding either the new JSON or "".
            Me.Arquivo = conteudoArquivo
            ' Success is defined as a blank message, so any message set above makes the result a
            ' failure.
            resultado.Sucesso = resultado.Mensagem.Trim() = ""
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends every queued order independently, so one failure does not stop the others. Failures
    ''' collect their messages one per line, and the result is a success only when none failed.
    ''' Statuses change only in memory here.
    ''' </summary>
    Public Function EnviarOC(ByVal caminho As String) As ResultadoExecucao
        ' Each iteration replaces this with the private overload's result, so after the loop it
        ' holds only the last order's result.
        Dim resultadoEnvio As New ResultadoExecucao
        Dim mensagenErro As New StringBuilder

        ' Status is changed during the loop, but no entry is added or removed, so the enumeration
        ' of _OrdensDeCompra stays valid.
        For Each item As DadosOrdemCompra In _OrdensDeCompra

            ' Each call overwrites Arquivo, Rota and Chave. Nothing from one order may be read
            ' after the next order's call.
            resultadoEnvio = EnviarOC(item.Empresa, item.Obra, item.NumeroOC, caminho)

            ' A failed order keeps its current Status, normally 0, which
            ' AtualizarDadosStatusEnvioOC later maps to 3.
            If resultadoEnvio.Sucesso Then
                ' Marks only the in-memory entry with 1. The database is untouched until
                ' AtualizarStatusEnvioOC() runs.
                AtualizarStatusEnvioOC(item.Empresa, item.Obra, item.NumeroOC, 1)
            Else
                mensagenErro.AppendLine(resultadoEnvio.Mensagem)
            End If

        Next

        ' Clears the last order's message so the returned result holds only the collected
        ' failures.
        resultadoEnvio.LimparMensagem()
        ' AppendLine adds a line break even for an empty or Nothing message, so any failed order
        ' makes the length nonzero and the result a failure.
        resultadoEnvio.Sucesso = mensagenErro.Length = 0
        ' With two failures, the text holds two lines, one message per line in queue order.
        resultadoEnvio.Mensagem = mensagenErro.ToString
        Return resultadoEnvio
    End Function

    ''' <summary>
    ''' Builds, posts and stores a single order. A file that fails to build returns its message
    ''' without any HTTP call.
    ''' </summary>
    Private Function EnviarOC(ByVal empresa As Short, ByVal obra As String, ByVal ordemCompra As Integer, ByVal caminho As String) As ResultadoExecucao
        Dim resultadoEnvio As New ResultadoExecucao
        ' A new HttpClient is made per order and disposed in Finally, so the Rota of one order
        ' never stays as the BaseAddress for the next.
        Dim clienteHttp As New HttpClient
        Dim respostaHttp As HttpResponseMessage = Nothing
        Dim requestMessage As HttpRequestMessage = Nothing
        Dim respostaJson As String
        ' Used only to strip accents from the response body before it is deserialized.
        Dim cs As New ConvertString
        Dim retornoApi As Retorno
        Dim ger As New GerConfiguracoesUAU

        Try
            'Gerando arquivo
            resultadoEnvio = GerarArquivoEnvioOC(empresa, obra, ordemCompra)
            ' This return is inside the Try, so Finally still runs. respostaHttp and
            ' requestMessage are still Nothing at this point, and the ?. calls skip them.
            If Not resultadoEnvio.Sucesso Then Return resultadoEnvio

            ' GerarArquivoEnvioOC set this to true. It is reset so only a confirmed send can
            ' succeed.
            resultadoEnvio.Sucesso = False

            'Enviando arquivo 
            requestMessage = New HttpRequestMessage
            ' StringContent with UTF-8 and "application/json" sends a Content-Type of
            ' application/json with charset utf-8.
            requestMessage.Content = New StringContent(Me.Arquivo, System.Text.Encoding.UTF8, "application/json")
            requestMessage.Method = HttpMethod.Post
            ' The service authenticates with the APIKey header. Filename is "empresa-obra-OC",
            ' e.g. "1-OBR1-250", the same name used for the local copy.
            requestMessage.Headers.Add("APIKey", Me.Chave)
            requestMessage.Headers.Add("Filename", $"{empresa}-{obra}-{ordemCompra}")

            ' The request has no RequestUri, so it is posted to Rota itself.
            clienteHttp.BaseAddress = New Uri(Me.Rota)
            ' Blocks on the asynchronous call. Any connection error surfaces here as an exception
            ' and is handled by the Catch.
            respostaHttp = clienteHttp.SendAsync(requestMessage).Result
            ' The body is read whatever the status code is, so error responses are also
            ' deserialized and checked for Message. Waiting on .Result wraps any failure in an
            ' AggregateException, and that is the message the Catch reports.
            respostaJson = respostaHttp.Content.ReadAsStringAsync().Result
            ' Accents are removed before deserializing the response.
            retornoApi = JSONSerializador(Of Retorno).Deserializar(cs.RemoveAcentos(respostaJson))
            ' A non-null Message in the response counts as a failure whatever the status code.
            If Not IsNothing(retornoApi.Message) Then
                ' The service's text is returned as is, and Sucesso is left False from the reset
                ' above.
                resultadoEnvio.Mensagem = retornoApi.Message
                Return resultadoEnvio
            End If
            ' Only HTTP 200 counts as sent; any other 2xx code is a failure.
            resultadoEnvio.Sucesso = respostaHttp.StatusCode = Net.HttpStatusCode.OK
            ' The response's mensagem is copied even on success. The public EnviarOC only collects
            ' messages from failed orders.
            resultadoEnvio.Mensagem = retornoApi.mensagem

            If resultadoEnvio.Sucesso Then
                ' The local copy is written only after a confirmed send, to
                ' caminho\OrdemCompra\empresa-obra-OC.json, creating the folder when needed.
                If Not Directory.Exists($"{caminho}\OrdemCompra") Then Directory.CreateDirectory($"{caminho}\OrdemCompra")
                ' WriteAllText replaces a file with the same name, so sending the same
                ' empresa/obra/OC again overwrites the earlier copy. The file holds the exact text
                ' that was posted.
                File.WriteAllText($"{caminho}\OrdemCompra\{empresa}-{obra}-{ordemCompra}.json", Arquivo)
            End If

        Catch ex As Exception
            ' A failure writing the local copy also ends up here. The order then keeps the success
            ' already confirmed by the service, so it is not sent again.
            resultadoEnvio.Mensagem = If(resultadoEnvio.Sucesso, ex.Message, $"Não foi possível conectar à URL: {Me.Rota}. {ex.Message}")
        Finally
            ' Disposed in reverse order of creation. The null checks cover exits that happen
            ' before the request or the response exists.
            respostaHttp?.Dispose()
            requestMessage?.Dispose()
            clienteHttp.Dispose()
        End Try

        ' Sucesso is True only when the service answered 200 with no Message. An exception thrown
        ' after that point still leaves it True.
        Return resultadoEnvio
    End Function

#Region "AtualizarStatusEnvioOC"

    ''' <summary>
    ''' Writes one status per queued entry through GerOrdemCompra, including repeated entries. An
    ''' entry never marked sent is mapped to 3 and stored as 0, so it stays eligible to be sent.
    ''' </summary>
    Public Sub AtualizarStatusEnvioOC()
        ' A single manager instance is reused for every row written in this loop.
        Dim gerenciadorOC As New GerOrdemCompra

        For Each item As DadosOrdemCompra In _OrdensDeCompra
            ' Status 3 is written as 0 and 2 is written as is. GerarArquivoEnvioOC refuses orders
            ' whose stored StatusEnvio_Ocp is 1 or 2, so an order written as 0 can be sent again
            ' later. This must run after AtualizarDadosStatusEnvioOC, or orders sent in this run
            ' would be stored as 1 and failed ones as 0.
            gerenciadorOC.AtualizarStatusEnvioOC(item.Empresa, item.Obra, item.NumeroOC, If(item.Status = 3, 0, item.Status))
        Next

    End Sub

    ''' <summary>
    ''' Called by EnviarOC with 1 after a confirmed send. It touches only the list and never the
    ''' database.
    ''' </summary>
    Private Sub AtualizarStatusEnvioOC(empresa As Short, obra As String, numeroOrdemCompra As Integer, status As Byte)
        Dim index As Integer
        Dim gerenciadorOC As New GerOrdemCompra

        Try

            ' AddOrdemCompra does not reject duplicates, and FindIndex updates only the first
            ' matching entry. A repeated empresa/obra/OC keeps status 0 on its later copies.
            index = _OrdensDeCompra.FindIndex(Function(x) x.Empresa = empresa And x.Obra = obra And x.NumeroOC = numeroOrdemCompra)

            ' An order that is not in the list is ignored without error. This cannot happen from
            ' EnviarOC, which passes values taken from the list itself.
            If index <> -1 Then
                ' The Byte argument widens to the Integer Status with no loss, because every value
                ' used here is 0 to 3.
                _OrdensDeCompra(index).Status = status
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' In-memory record of one queued order. Status starts at 0, is set to 1 after a successful
    ''' send, and becomes 2 or 3 in AtualizarDadosStatusEnvioOC.
    ''' </summary>
    Private Class DadosOrdemCompra
        ''' <summary>
        ''' Empresa, Obra and NumeroOC together are the key that FindIndex matches. The same three
        ''' values are used in the file name and in the Filename header.
        ''' </summary>
        Public Property Empresa As Short
        Public Property Obra As String
        Public Property NumeroOC As Integer
        ''' <summary>
        ''' Integer rather than Byte. AtualizarStatusEnvioOC() passes it to GerOrdemCompra
        ''' unchanged, except that 3 is written as 0.
        ''' </summary>
        Public Property Status As Integer
    End Class

End Class
