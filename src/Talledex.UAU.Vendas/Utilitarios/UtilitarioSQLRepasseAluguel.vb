' Builds SQL Server query text for the rent-transfer screens by combining fixed fragments from a
' keyed dictionary with arguments and with filter state stored on the instance.
' MontaConsultaRepasse picks the fragments for one query kind, then wraps, filters and orders
' them. For the kinds that support extra filters, it passes its WHERE text, and the query text by
' reference, to MontaClausulaWhere. That method adds the unit, participant and responsible-person
' conditions and any joins they need. The unit list, participant and responsible person persist
' between calls, so they must be set or cleared before each build they should affect. All values
' are written into the text as literals, so quoting is handled here.
Imports System.Text
Imports Talledex.UAU.Comp

Namespace Utilitarios
    ''' <summary>
    ''' Holds the SQL fragments for the rent-transfer screens and builds complete statements from
    ''' them. It also holds the unit, participant and responsible-person filters that the statements
    ''' apply.
    ''' </summary>
    Public Class UtilitarioSQLRepasseAluguel
        Implements IUtilitarioSQLRepasseAluguel

        ''' <summary>
        ''' The SQL comment written after {2} in detalhe_lanc_agrpprorietario runs to the end of its
        ''' line. Anything that follows the inserted join on that same line never reaches SQL
        ''' Server.
        ''' </summary>
        Private dicQueries As IDictionary(Of String, String) = New Dictionary(Of String, String) From _
        {
            {
                "depositario",
                New StringBuilder("INNER JOIN Pessoas as Pessoa1 ").Append(vbNewLine).
                Append("    ON CustaProprietarioPagamento.CodPesDep_cpp = Pessoa1.Cod_pes ").Append(vbNewLine).ToString
            },
            {
                "responsavel",
                New StringBuilder("INNER JOIN UnidadeDetalhe").Append(vbNewLine).
                Append("   ON  UnidadeDetalhe.Empresa_udt = CustasProprietarioDivisao.Empresa_cpd").Append(vbNewLine).
                Append("   AND UnidadeDetalhe.Prod_udt    = CustasProprietarioDivisao.Prod_cpd").Append(vbNewLine).
                Append("   AND UnidadeDetalhe.NumPer_udt  = CustasProprietarioDivisao.NumPer_cpd ").Append(vbNewLine).ToString
            },
            {
               "lancamentos_repasse",
               New StringBuilder("SELECT CustasProprietarioDivisao.*, Desc_emp, nome_pes, Descricao_psc ").Append(vbNewLine).
               Append("     , Identificador_unid, ValCustas_cpd - (ValTxAdm_cpd + ValCPMF_cpd) AS ValRepasse ").Append(vbNewLine).
               Append("     , UnidadePer.Empresa_unid, UnidadePer.Obra_unid").Append(vbNewLine).
               Append("FROM CustasProprietarioDivisao ").Append(vbNewLine).
               Append("INNER JOIN Empresas ").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.Empresa_cpd = Empresas.Codigo_emp ").Append(vbNewLine).
               Append("INNER JOIN Pessoas ").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.CodPes_cpd = Pessoas.cod_pes ").Append(vbNewLine).
               Append("INNER JOIN PrdSrv ").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.Prod_cpd = PrdSrv.NumProd_psc ").Append(vbNewLine).
               Append("INNER JOIN UnidadePer ").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.Empresa_cpd = UnidadePer.Empresa_unid ").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Prod_cpd = UnidadePer.Prod_unid ").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.NumPer_cpd = UnidadePer.NumPer_unid").Append(vbNewLine).
               ToString
           },
            {
               "detalhes_lanc_contrato",
               New StringBuilder("SELECT EmpresaCpd_cpcr AS Empresa, Obra_cpcr AS Obra, NumVend_cpcr AS Venda,").Append(vbNewLine).
               Append("   TipoPar_cpcr AS TipoParc, NumParc_cpcr AS Parcela, NULL AS Recebimento,").Append(vbNewLine).
               Append("   NULL AS TipoRecebimento, NumParcGer_cpcr AS ParcelaGeral, TipoVenda_Ven AS TipoVenda, ").Append(vbNewLine).
               Append("   Cod_pes, Nome_pes, NumPer_cpd AS Personalizacao, Num_cpd, Prod_cpd,CodPes_cpd  ").Append(vbNewLine).
               Append("FROM CustasProprietarioDivisao").Append(vbNewLine).
               Append("INNER JOIN CustasProprietarioContasReceber").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.Empresa_cpd = CustasProprietarioContasReceber.EmpresaCpd_cpcr").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Prod_cpd = CustasProprietarioContasReceber.ProdCpd_cpcr").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.NumPer_cpd = CustasProprietarioContasReceber.NumPerCpd_cpcr").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.CodPes_cpd = CustasProprietarioContasReceber.CodPesCpd_cpcr").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Num_cpd = CustasProprietarioContasReceber.NumCpd_cpcr").Append(vbNewLine).
               Append("INNER JOIN (").Append(vbNewLine).
               Append("            SELECT Empresa_Ven, Obra_Ven, Num_Ven, TipoVenda_Ven, Cliente_ven ").Append(vbNewLine).
               Append("            FROM Vendas").Append(vbNewLine).
               Append("            UNION").Append(vbNewLine).
               Append("            SELECT Empresa_VRec, Obra_VRec, Num_VRec, TipoVenda_VRec, Cliente_vrec ").Append(vbNewLine).
               Append("            FROM VendasRecebidas").Append(vbNewLine).
               Append(") AS Vendas").Append(vbNewLine).
               Append("   ON CustasProprietarioContasReceber.EmpresaCpd_cpcr = Vendas.Empresa_Ven").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.Obra_cpcr = Vendas.Obra_Ven").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.NumVend_cpcr = Vendas.Num_Ven ").Append(vbNewLine).
               ToString
           },
            {
               "detalhes_lanc_aluggarantido",
               New StringBuilder("SELECT EmpresaRpd_cprd AS Empresa, ObraRpd_cprd AS Obra, NumVendRpd_cprd AS Venda,").Append(vbNewLine).
               Append("   TipoRpd_cprd AS TipoParc, NumParcRpd_cprd AS Parcela, NumRecebRpd_cprd AS Recebimento,").Append(vbNewLine).
               Append("   TipoRpgRpd_cprd AS TipoRecebimento, NumParcGerRpd_cprd AS ParcelaGeral,").Append(vbNewLine).
               Append("   TipoVenda_VRec AS TipoVenda, cod_pes, nome_pes, NumPer_cpd, Num_cpd, Prod_cpd, CodPes_cpd ").Append(vbNewLine).
               Append("FROM CustasProprietarioDivisao").Append(vbNewLine).
               Append("INNER JOIN CustaProprietarioRecebPtoDiv").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioRecebPtoDiv.EmpresaCpd_cprd").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Prod_cpd = CustaProprietarioRecebPtoDiv.ProdCpd_cprd").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioRecebPtoDiv.NumPerCpd_cprd").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioRecebPtoDiv.CodPesCpd_cprd").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Num_cpd = CustaProprietarioRecebPtoDiv.NumCpd_cprd").Append(vbNewLine).
               Append("INNER JOIN VendasRecebidas").Append(vbNewLine).
               Append("   ON CustaProprietarioRecebPtoDiv.EmpresaRpd_cprd = VendasRecebidas.Empresa_vrec").Append(vbNewLine).
               Append("   AND CustaProprietarioRecebPtoDiv.ObraRpd_cprd = VendasRecebidas.Obra_VRec").Append(vbNewLine).
               Append("   AND CustaProprietarioRecebPtoDiv.NumVendRpd_cprd = VendasRecebidas.Num_VRec ").Append(vbNewLine).
               ToString
           },
            {
               "detalhe_lanc_desconto",
               New StringBuilder("SELECT CustasProprietarioDesconto.*, Vendas.TipoVenda_Ven, cod_pes, nome_pes, ").Append(vbNewLine).
               Append("CASE").Append(vbNewLine).
               Append("     WHEN TipoVenda_Ven = 1 AND ISNULL(EmpresaCpd_cpcr, 0) <> 0 THEN 1").Append(vbNewLine).
               Append("     ELSE 0").Append(vbNewLine).
               Append("END  AS IndicativoAdiantamento").Append(vbNewLine).
               Append("FROM CustasProprietarioDivisao").Append(vbNewLine).
               Append("INNER JOIN CustasProprietarioDesconto").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.Empresa_cpd = CustasProprietarioDesconto.EmpresaCpd_cpds").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Prod_cpd = CustasProprietarioDesconto.ProdCpd_cpds").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.NumPer_cpd = CustasProprietarioDesconto.NumPerCpd_cpds").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.CodPes_cpd = CustasProprietarioDesconto.CodPesCpd_cpds").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Num_cpd = CustasProprietarioDesconto.NumCpd_cpds").Append(vbNewLine).
               Append("LEFT JOIN CustasProprietarioContasReceber").Append(vbNewLine).
               Append("   ON CustasProprietarioContasReceber.EmpresaCpd_cpcr = CustasProprietarioDesconto.EmpresaCpd_cpds").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.ProdCpd_cpcr = CustasProprietarioDesconto.ProdCpd_cpds").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.NumPerCpd_cpcr = CustasProprietarioDesconto.NumPerCpd_cpds").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.CodPesCpd_cpcr = CustasProprietarioDesconto.CodPesCpd_cpds").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.NumCpd_cpcr = CustasProprietarioDesconto.NumCpd_cpds").Append(vbNewLine).
               Append("INNER JOIN (").Append(vbNewLine).
               Append("            SELECT Empresa_Ven, Num_Ven, Obra_Ven, TipoVenda_Ven, Cliente_Ven ").Append(vbNewLine).
               Append("            FROM Vendas").Append(vbNewLine).
               Append("            UNION").Append(vbNewLine).
               Append("            SELECT Empresa_VRec, Num_VRec, Obra_VRec, TipoVenda_VRec, Cliente_VRec ").Append(vbNewLine).
               Append("            FROM VendasRecebidas").Append(vbNewLine).
               Append(") AS Vendas").Append(vbNewLine).
               Append("   ON CustasProprietarioDesconto.EmpresaCpd_cpds = Vendas.Empresa_Ven").Append(vbNewLine).
               Append("   AND CustasProprietarioDesconto.ObraDct_cpds = Vendas.Obra_Ven").Append(vbNewLine).
               Append("   AND CustasProprietarioDesconto.NumVendDct_cpds = Vendas.Num_Ven ").Append(vbNewLine).
               ToString
           },
            {
               "detalhe_lanc_depositario",
               New StringBuilder("SELECT * FROM ( ").Append(vbNewLine).
               Append("   SELECT CustaProprietarioPagamento.*, nome_pes, ").Append(vbNewLine).
               Append("      CASE ").Append(vbNewLine).
               Append("         WHEN NumRepasseRpp_cpp IS NULL THEN 1 ").Append(vbNewLine).
               Append("         ELSE 2 ").Append(vbNewLine).
               Append("      END AS StatusRepasse ").Append(vbNewLine).
               Append("   FROM CustaProprietarioPagamento ").Append(vbNewLine).
               Append("   LEFT JOIN RepassePgto").Append(vbNewLine).
               Append("      ON RepassePgto.NumRepasse_rpp = CustaProprietarioPagamento.NumRepasseRpp_cpp ").Append(vbNewLine).
               Append("   INNER JOIN Pessoas").Append(vbNewLine).
               Append("      ON Pessoas.cod_pes = CustaProprietarioPagamento.CodPesDep_cpp ").Append(vbNewLine).
               Append(") AS CustasProprietarioDivisao ").Append(vbNewLine).
               Append("LEFT JOIN RepassePgto").Append(vbNewLine).
               Append("   ON RepassePgto.NumRepasse_rpp = CustasProprietarioDivisao.NumRepasseRpp_cpp ").Append(vbNewLine).
               ToString
           },
            {
               "detalhe_lanc_imovel",
               New StringBuilder("SELECT CustaProprietarioCustaImovel.*, UnidadePer.Identificador_unid,").Append(vbNewLine).
               Append("   Pessoas.nome_pes, UnidadeDetalhe.TipoContrato_udt").Append(vbNewLine).
               Append("FROM CustasProprietarioDivisao").Append(vbNewLine).
               Append("INNER JOIN CustaProprietarioCustaImovel").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioCustaImovel.Empresa_cpci").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Prod_cpd = CustaProprietarioCustaImovel.Prod_cpci").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioCustaImovel.NumPer_cpci").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioCustaImovel.CodPesCpd_cpci").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Num_cpd = CustaProprietarioCustaImovel.NumCpd_cpci").Append(vbNewLine).
               Append("INNER JOIN UnidadePer").Append(vbNewLine).
               Append("   ON  CustasProprietarioDivisao.Empresa_cpd = UnidadePer.Empresa_unid").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Prod_cpd = UnidadePer.Prod_unid").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.NumPer_cpd = UnidadePer.NumPer_unid").Append(vbNewLine).
               Append("INNER JOIN Pessoas ON CustaProprietarioCustaImovel.CodPesCpd_cpci = Pessoas.cod_pes").Append(vbNewLine).
               Append("INNER JOIN UnidadeDetalhe").Append(vbNewLine).
               Append("   ON CustaProprietarioCustaImovel.Empresa_cpci = UnidadeDetalhe.Empresa_udt").Append(vbNewLine).
               Append("   AND CustaProprietarioCustaImovel.Prod_cpci = UnidadeDetalhe.Prod_udt").Append(vbNewLine).
               Append("   AND CustaProprietarioCustaImovel.NumPer_cpci = UnidadeDetalhe.NumPer_udt").Append(vbNewLine).
               ToString
           },
            {
               "detalhe_lanc_retaluguel",
               New StringBuilder("SELECT CustasProprietarioRetencao.*, Vendas.TipoVenda_Ven, cod_pes, nome_pes, ").Append(vbNewLine).
               Append("CASE").Append(vbNewLine).
               Append("     WHEN TipoVenda_Ven = 1 AND ISNULL(EmpresaCpd_cpcr, 0) <> 0 THEN 1").Append(vbNewLine).
               Append("     ELSE 0").Append(vbNewLine).
               Append("END  AS IndicativoAdiantamento").Append(vbNewLine).
               Append("FROM CustasProprietarioDivisao").Append(vbNewLine).
               Append("INNER JOIN CustasProprietarioRetencao").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.Empresa_cpd = CustasProprietarioRetencao.EmpresaCpd_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Prod_cpd = CustasProprietarioRetencao.ProdCpd_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.NumPer_cpd = CustasProprietarioRetencao.NumPerCpd_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.CodPes_cpd = CustasProprietarioRetencao.CodPesCpd_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Num_cpd = CustasProprietarioRetencao.NumCpd_cpr").Append(vbNewLine).
               Append("LEFT JOIN CustasProprietarioContasReceber").Append(vbNewLine).
               Append("   ON CustasProprietarioContasReceber.EmpresaCpd_cpcr = CustasProprietarioRetencao.EmpresaCpd_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.ProdCpd_cpcr = CustasProprietarioRetencao.ProdCpd_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.NumPerCpd_cpcr = CustasProprietarioRetencao.NumPerCpd_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.CodPesCpd_cpcr = CustasProprietarioRetencao.CodPesCpd_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.Obra_cpcr = CustasProprietarioRetencao.ObraCrp_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.NumVend_cpcr = CustasProprietarioRetencao.NumVendCrp_cpr").Append(vbNewLine).
               Append("   AND CustasProprietarioContasReceber.NumParc_cpcr = CustasProprietarioRetencao.NumParcCrp_cpr").Append(vbNewLine).
               Append("INNER JOIN (").Append(vbNewLine).
               Append("            SELECT Empresa_Ven, Num_Ven, Obra_Ven, TipoVenda_Ven, Cliente_ven ").Append(vbNewLine).
               Append("            FROM Vendas").Append(vbNewLine).
               Append("            UNION").Append(vbNewLine).
               Append("            SELECT Empresa_VRec, Num_VRec, Obra_VRec, TipoVenda_VRec, Cliente_VRec ").Append(vbNewLine).
               Append("            FROM VendasRecebidas").Append(vbNewLine).
               Append(") AS Vendas").Append(vbNewLine).
               Append("   ON CustasProprietarioRetencao.EmpresaCrp_cpr = Vendas.Empresa_Ven").Append(vbNewLine).
               Append("   AND CustasProprietarioRetencao.ObraCrp_cpr = Vendas.Obra_Ven").Append(vbNewLine).
               Append("   AND CustasProprietarioRetencao.NumVendCrp_cpr = Vendas.Num_Ven").Append(vbNewLine).
               Append("INNER JOIN Pessoas ").Append(vbNewLine).
               Append("   ON Vendas.Cliente_ven = Pessoas.cod_pes ").Append(vbNewLine).
               ToString
           },
            {
               "lancamentos_depositario",
               New StringBuilder("SELECT CustaProprietarioPagamento.CodPesDep_cpp, CustaProprietarioPagamento.NumRepasseRpp_cpp, ").Append(vbNewLine).
               Append("         COALESCE(Parc_Proc.DtPagParc_proc, RepassePgto.DataPgto_rpp) AS DataRepasse_cpd, ").Append(vbNewLine).
               Append("         RepassePgto.EmpresaPgto_rpp, RepassePgto.ObraPgto_rpp, RepassePgto.NumProc_rpp, Empresas.Desc_emp, ").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.Status_cpd, SUM(CustaProprietarioPagamento.ValRepasse_cpp) AS ValRepasse_cpp, Obras.Descr_obr, ").Append(vbNewLine).
               Append("         Pessoas2.Nome_pes, Pessoas2.cpf_pes, CustaProprietarioPagamento.Empresa_cpp, RepassePgto.TipoRepasse_rpp, ").Append(vbNewLine).
               Append("         COALESCE(ValorImposto.ValImpostoRetidoTotal_cpda, 0) AS ValImpostoRetidoTotal_cpda ").Append(vbNewLine).
               Append("      FROM CustasProprietarioDivisao ").Append(vbNewLine).
               Append("      INNER JOIN UnidadePer ").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.Empresa_cpd = UnidadePer.Empresa_unid ").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.Prod_cpd   = UnidadePer.Prod_unid ").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.NumPer_cpd = UnidadePer.NumPer_unid ").Append(vbNewLine).
               Append("      INNER JOIN fn_ListEmpObr('{0}', ',') AS EmpObras ").Append(vbNewLine).
               Append("         ON  EmpObras.Empresa  = UnidadePer.Empresa_unid ").Append(vbNewLine).
               Append("         AND EmpObras.obra     = UnidadePer.Obra_unid ").Append(vbNewLine).
               Append("      INNER JOIN CustaProprietarioPagamento ").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioPagamento.Empresa_cpp").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.Prod_cpd = CustaProprietarioPagamento.Prod_cpp").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioPagamento.NumPer_cpp").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioPagamento.CodPes_cpp").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.Num_cpd = CustaProprietarioPagamento.NumCpd_cpp").Append(vbNewLine).
               Append("      INNER JOIN RepassePgto").Append(vbNewLine).
               Append("         ON RepassePgto.NumRepasse_rpp = CustaProprietarioPagamento.NumRepasseRpp_cpp").Append(vbNewLine).
               Append("      LEFT JOIN (").Append(vbNewLine).
               Append("               SELECT Empresa_proc, Obra_proc, Num_proc, DtPagParc_proc, NumParc_Proc").Append(vbNewLine).
               Append("               FROM Parc_Proc").Append(vbNewLine).
               Append("               INNER JOIN fn_ListEmpObr('{0}', ',') AS EmpObras").Append(vbNewLine).
               Append("                  ON Parc_Proc.Empresa_proc = EmpObras.Empresa").Append(vbNewLine).
               Append("                  AND Parc_Proc.Obra_Proc = EmpObras.obra").Append(vbNewLine).
               Append("               WHERE (StatusParc_proc <> 2)").Append(vbNewLine).
               Append("               UNION").Append(vbNewLine).
               Append("               SELECT Empresa_pag, ObraProc_pag, NumProc_pag, DataEmissao_pag, NumParc_pag").Append(vbNewLine).
               Append("               FROM ContasPagas").Append(vbNewLine).
               Append("               INNER JOIN fn_ListEmpObr('{0}', ',') AS EmpObras").Append(vbNewLine).
               Append("                  ON  EmpObras.Empresa = ContasPagas.Empresa_pag ").Append(vbNewLine).
               Append("                  AND EmpObras.obra   = ContasPagas.ObraProc_Pag ").Append(vbNewLine).
               Append("      ) AS Parc_Proc").Append(vbNewLine).
               Append("         ON RepassePgto.EmpresaPgto_rpp =  Parc_Proc.Empresa_proc").Append(vbNewLine).
               Append("         AND RepassePgto.ObraPgto_rpp = Parc_proc.Obra_proc").Append(vbNewLine).
               Append("         AND RepassePgto.NumProc_rpp = Parc_Proc.Num_proc").Append(vbNewLine).
               Append("      LEFT JOIN ( ").Append(vbNewLine).
               Append("               SELECT NumRepasseRpp_cpda, SUM(ValImpostoRetidoTotal_cpda) AS ValImpostoRetidoTotal_cpda ").Append(vbNewLine).
               Append("               FROM CustasProprietarioDivisaoApuracao ").Append(vbNewLine).
               Append("               WHERE NumRepasseRpp_cpda IS NOT NULL ").Append(vbNewLine).
               Append("               GROUP BY NumRepasseRpp_cpda ").Append(vbNewLine).
               Append("         ) AS ValorImposto").Append(vbNewLine).
               Append("         ON ValorImposto.NumRepasseRpp_cpda = RepassePgto.NumRepasse_rpp ").Append(vbNewLine).
               Append("      INNER JOIN Pessoas Pessoas").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.CodPes_cpd = Pessoas.cod_pes").Append(vbNewLine).
               Append("      INNER JOIN Pessoas Pessoas2").Append(vbNewLine).
               Append("         ON  CustaProprietarioPagamento.CodPesDep_cpp = pessoas2.cod_pes").Append(vbNewLine).
               Append("      INNER JOIN Empresas").Append(vbNewLine).
               Append("         ON CustaProprietarioPagamento.Empresa_cpp = Empresas.Codigo_emp").Append(vbNewLine).
               Append("      LEFT JOIN Obras").Append(vbNewLine).
               Append("         ON RepassePgto.EmpresaPgto_rpp = Obras.Empresa_obr").Append(vbNewLine).
               Append("         AND RepassePgto.ObraPgto_rpp = Obras.cod_obr").Append(vbNewLine).
               ToString
           },
            {
               "detalhe_lanc_pordepositario",
               New StringBuilder("SELECT CustasProprietarioDivisao.Num_cpd, CustasProprietarioDivisao.CodPes_cpd, CustasProprietarioDivisao.ValCustas_cpd,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.ValTxAdm_cpd, CustasProprietarioDivisao.ValCPMF_cpd, CustasProprietarioDivisao.Empresa_cpd,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.Prod_cpd, CustasProprietarioDivisao.NumPer_cpd, CustasProprietarioDivisao.Status_cpd,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.DataCad_cpd, CustasProprietarioDivisao.UsrCad_cpd, CustasProprietarioDivisao.TipoLanc_cpd,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.DataRepasse_cpd, CustaProprietarioPagamento.ValRepasse_cpp AS ValRepasse,").Append(vbNewLine).
               Append("         RepassePgto.TipoRepasse_rpp, RepassePgto.NumRepasse_rpp, RepassePgto.DataPgto_rpp, Empresas.Desc_emp,").Append(vbNewLine).
               Append("         Pessoas.Nome_pes, PrdSrv.Descricao_psc, UnidadePer.Identificador_unid,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.Complemento_cpd, CustasProprietarioDivisao.PorcTaxaAdm_Cpd, CustasProprietarioDivisao.ValImposto_cpd").Append(vbNewLine).
               Append("      FROM CustasProprietarioDivisao").Append(vbNewLine).
               Append("      INNER JOIN CustaProprietarioPagamento").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioPagamento.Empresa_cpp").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.Prod_cpd = CustaProprietarioPagamento.Prod_cpp").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioPagamento.NumPer_cpp").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioPagamento.CodPes_cpp").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.Num_cpd = CustaProprietarioPagamento.NumCpd_cpp").Append(vbNewLine).
               Append("      INNER JOIN RepassePgto").Append(vbNewLine).
               Append("         ON CustaProprietarioPagamento.NumRepasseRpp_cpp = RepassePgto.NumRepasse_rpp").Append(vbNewLine).
               Append("      INNER JOIN Empresas").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.Empresa_cpd = Empresas.Codigo_emp").Append(vbNewLine).
               Append("      INNER JOIN Pessoas").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.CodPes_cpd = Pessoas.cod_pes").Append(vbNewLine).
               Append("      INNER JOIN UnidadePer").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.Empresa_cpd = UnidadePer.Empresa_unid").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.Prod_Cpd = Unidadeper.Prod_unid").Append(vbNewLine).
               Append("         AND CustasProprietarioDivisao.NumPer_cpd = UnidadePer.NumPer_unid").Append(vbNewLine).
               Append("INNER JOIN PrdSrv").Append(vbNewLine).
               Append("   ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid").Append(vbNewLine).
               ToString
           },
            {
               "lancamentos_agrp_proprietario",
               New StringBuilder("SELECT CustasProprietarioDivisao.*, Empresas.Desc_emp, Pessoas.nome_pes, Pessoas.tipo_pes, Pessoas.cpf_pes, UnidadePer.Obra_unid").Append(vbNewLine).
               Append("     , UnidadePer.Identificador_unid, PrdSrv.Descricao_psc ").Append(vbNewLine).
               Append("FROM  CustasProprietarioDivisao").Append(vbNewLine).
               Append("INNER JOIN Empresas ").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.Empresa_cpd = Empresas.Codigo_emp ").Append(vbNewLine).
               Append("INNER JOIN Pessoas ").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisao.CodPes_cpd = Pessoas.cod_pes ").Append(vbNewLine).
               Append("INNER JOIN UnidadePer ").Append(vbNewLine).
               Append("   ON  CustasProprietarioDivisao.Empresa_cpd = UnidadePer.Empresa_unid ").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Prod_cpd    = UnidadePer.Prod_unid ").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.NumPer_cpd  = UnidadePer.NumPer_unid").Append(vbNewLine).
               Append("INNER JOIN fn_ListEmpObr('{0}', ',') AS EmpObras ").Append(vbNewLine).
               Append("   ON  EmpObras.Empresa = UnidadePer.Empresa_unid ").Append(vbNewLine).
               Append("   AND EmpObras.Obra    = UnidadePer.Obra_unid").Append(vbNewLine).
               Append("INNER JOIN PrdSrv ").Append(vbNewLine).
               Append("   ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid").Append(vbNewLine).
               ToString
           },
            {
               "detalhe_lanc_agrpprorietario",
               New StringBuilder("SELECT CustasProprietarioDivisao.Num_cpd, CustasProprietarioDivisao.CodPes_cpd, CustasProprietarioDivisao.ValCustas_cpd,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.ValTxAdm_cpd, CustasProprietarioDivisao.ValCPMF_cpd, CustasProprietarioDivisao.Empresa_cpd,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.Prod_cpd, CustasProprietarioDivisao.NumPer_cpd, CustasProprietarioDivisao.Status_cpd,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.DataCad_cpd, CustasProprietarioDivisao.UsrCad_cpd, CustasProprietarioDivisao.TipoLanc_cpd,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.DataRepasse_cpd, Empresas.Desc_emp,").Append(vbNewLine).
               Append("         Pessoas.Nome_pes, PrdSrv.Descricao_psc, UnidadePer.Identificador_unid,").Append(vbNewLine).
               Append("         CustasProprietarioDivisao.Complemento_cpd, CustasProprietarioDivisao.PorcTaxaAdm_Cpd, CustasProprietarioDivisao.ValImposto_cpd,").Append(vbNewLine).
               Append("         CustaProprietarioPagamento.ValRepasse_cpp AS ValRepasse").Append(vbNewLine).
               Append("         {1}").Append(vbNewLine).
               Append("         , UnidadePer.Empresa_unid, UnidadePer.Obra_unid ").Append(vbNewLine).
               Append(" FROM CustasProprietarioDivisao").Append(vbNewLine).
               Append("      INNER JOIN CustaProprietarioPagamento").Append(vbNewLine).
               Append("         On  CustasProprietarioDivisao.Empresa_cpd = CustaProprietarioPagamento.Empresa_cpp").Append(vbNewLine).
               Append("         And CustasProprietarioDivisao.Prod_cpd = CustaProprietarioPagamento.Prod_cpp").Append(vbNewLine).
               Append("         And CustasProprietarioDivisao.NumPer_cpd = CustaProprietarioPagamento.NumPer_cpp").Append(vbNewLine).
               Append("         And CustasProprietarioDivisao.CodPes_cpd = CustaProprietarioPagamento.CodPes_cpp").Append(vbNewLine).
               Append("         And CustasProprietarioDivisao.Num_cpd = CustaProprietarioPagamento.NumCpd_cpp").Append(vbNewLine).
               Append("      INNER JOIN Empresas").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.Empresa_cpd = Empresas.Codigo_emp").Append(vbNewLine).
               Append("      INNER JOIN Pessoas").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.CodPes_cpd = Pessoas.cod_pes").Append(vbNewLine).
               Append("      INNER JOIN UnidadePer").Append(vbNewLine).
               Append("         ON CustasProprietarioDivisao.Empresa_cpd = UnidadePer.Empresa_unid").Append(vbNewLine).
               Append("         And CustasProprietarioDivisao.Prod_Cpd = Unidadeper.Prod_unid").Append(vbNewLine).
               Append("         And CustasProprietarioDivisao.NumPer_cpd = UnidadePer.NumPer_unid").Append(vbNewLine).
               Append("      {2}").Append("--quando se opta por contas pagas adicio a junção com RepassePgto").Append(vbNewLine).
               Append("   INNER JOIN fn_ListEmpObr('{0}', ',') AS EmpObras ").Append(vbNewLine).
               Append("      ON  EmpObras.Empresa = UnidadePer.Empresa_unid  ").Append(vbNewLine).
               Append("      AND EmpObras.Obra    = UnidadePer.Obra_unid ").Append(vbNewLine).
               Append("   INNER JOIN PrdSrv").Append(vbNewLine).
               Append("      ON PrdSrv.NumProd_psc = UnidadePer.Prod_unid").Append(vbNewLine).
               ToString
           },
            {
               "condicao_detalhe",
               New StringBuilder(" WHERE CustasProprietarioDivisao.Empresa_cpd = {0}").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Prod_cpd = {1}").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.NumPer_cpd = {2}").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.CodPes_cpd = {3}").Append(vbNewLine).
               Append("   AND CustasProprietarioDivisao.Num_cpd = {4}").Append(vbNewLine).
               ToString
           },
           {
               "condicao_titular",
               New StringBuilder(" INNER JOIN (SELECT *  ").Append(vbNewLine).
               Append("            FROM (SELECT Cliente_cven As Codigo, Tipo_Cven As Tipo, Empresa_cven As Empresa ").Append(vbNewLine).
               Append("                       , Obra_cven As Obra, Produto_itv As CodProd, CodPerson_Itv as CodPerson").Append(vbNewLine).
               Append("                  FROM VendaClientes vc").Append(vbNewLine).
               Append("                  INNER JOIN ItensVenda As itv ").Append(vbNewLine).
               Append("                     ON  itv.Empresa_itv = vc.Empresa_cven").Append(vbNewLine).
               Append("                     AND itv.Obra_itv = vc.Obra_cven").Append(vbNewLine).
               Append("                     AND itv.NumVend_Itv = vc.Num_CVen").Append(vbNewLine).
               Append("                  INNER JOIN fn_ListEmpObr('{0}', ',') AS EO ").Append(vbNewLine).
               Append("                     ON  vc.Empresa_cven = EO.Empresa ").Append(vbNewLine).
               Append("                     AND vc.Obra_cven = EO.Obra").Append(vbNewLine).
               Append("                  UNION").Append(vbNewLine).
               Append("                  SELECT Cliente_Vrc As Codigo,Tipo_Vrc As Tipo, Empresa_vrc As Empresa ").Append(vbNewLine).
               Append("                       , Obra_vrc As Obra, Produto_itr As CodProd, CodPerson_Itr As CodPerson").Append(vbNewLine).
               Append("                  FROM VendaRecClientes vr").Append(vbNewLine).
               Append("                  INNER JOIN ItensRecebidas itr").Append(vbNewLine).
               Append("                     ON  itr.Empresa_itr = vr.Empresa_vrc").Append(vbNewLine).
               Append("                     AND itr.Obra_itr = vr.Obra_vrc").Append(vbNewLine).
               Append("                     AND itr.NumVend_Itr = vr.Num_Vrc").Append(vbNewLine).
               Append("                  INNER JOIN fn_ListEmpObr('{0}', ',') AS EO ").Append(vbNewLine).
               Append("                     ON  vr.Empresa_vrc = EO.Empresa ").Append(vbNewLine).
               Append("                     AND vr.Obra_vrc = EO.Obra").Append(vbNewLine).
               Append("                  ) as Vendas ").Append(vbNewLine).
               Append("            INNER JOIN ( SELECT Cod_pes AS CodPessoa, nome_pes AS NomePes FROM Pessoas ) AS ptitular").Append(vbNewLine).
               Append("               ON  ptitular.CodPessoa = Vendas.Codigo").Append(vbNewLine).
               Append("               AND ptitular.NomePes LIKE '{1}'").Append(vbNewLine).
               Append("               AND Vendas.Tipo {2} 0 ").Append(vbNewLine).
               Append("           ) AS Vendas ").Append(vbNewLine).
               Append("   ON  Vendas.Empresa   = CustasProprietarioDivisao.Empresa_cpd").Append(vbNewLine).
               Append("   AND Vendas.CodProd   = CustasProprietarioDivisao.Prod_cpd").Append(vbNewLine).
               Append("   AND Vendas.CodPerson = CustasProprietarioDivisao.NumPer_cpd").Append(vbNewLine).
               ToString
           },
            {
               "apuracao_imposto_repasses",
               New StringBuilder(" SELECT CustasProprietarioDivisaoApuracao.Num_cpda ").
               Append("      , CustasProprietarioDivisaoApuracao.ValBaseImpostoTotal_cpda ").
               Append("      , CustasProprietarioDivisaoApuracao.ValImpostoRetidoTotal_cpda ").
               Append("      , CustasProprietarioDivisaoApuracao.NumNf_cpda ").
               Append("      , CustasProprietarioDivisaoApuracao.Empresa_cpda ").
               Append("      , CustasProprietarioDivisaoApuracao.Obra_cpda ").
               Append("      , CustasProprietarioDivisaoApuracao.NumVenda_cpda ").
               Append("      , CustasProprietarioDivisaoApuracao.CodPesProprietario_cpda ").
               Append("      , CustasProprietarioDivisaoApuracao.DataRecebimento_cpda ").
               Append("      ,CustasProprietarioDivisaoApuracao.NumRepasseRpp_cpda ").
               Append("      , Empresas.Desc_emp ").
               Append("      , Obras.descr_obr ").
               Append("      , Proprietario.nome_pes ").
               Append(" FROM   CustasProprietarioDivisaoApuracao ").
               Append(" INNER JOIN Obras ").
               Append("    ON  CustasProprietarioDivisaoApuracao.Empresa_cpda = Obras.Empresa_obr ").
               Append("    AND CustasProprietarioDivisaoApuracao.Obra_cpda = Obras.Cod_obr ").
               Append(" INNER JOIN Pessoas AS Proprietario ").
               Append("    ON  CustasProprietarioDivisaoApuracao.CodPesProprietario_cpda = Proprietario.cod_pes ").
               Append(" INNER JOIN Empresas ").
               Append("    ON  CustasProprietarioDivisaoApuracao.Empresa_cpda = Empresas.Codigo_emp ").
               Append(" INNER JOIN CustasProprietarioDivisao ").
               Append("    ON  CustasProprietarioDivisaoApuracao.Num_cpda = CustasProprietarioDivisao.NumCpda_cpd ").
               ToString
           },
            {
               "inner_fn_listempobr_custasproprietariodivisaoapuracao",
               New StringBuilder(" INNER JOIN fn_ListEmpObr('{0}', ',') AS EmpObras ").Append(vbNewLine).
               Append("    ON  CustasProprietarioDivisaoApuracao.Empresa_cpda = EmpObras.Empresa  ").Append(vbNewLine).
               Append("    AND CustasProprietarioDivisaoApuracao.Obra_cpda    = EmpObras.obra  ").Append(vbNewLine).
               ToString
           },
           {
               "inner_custasproprietariodivisao_custasproprietariodivisaoapuracaoimpostoretido",
               New StringBuilder(" INNER JOIN CustasProprietarioDivisaoApuracao ").Append(vbNewLine).
               Append("   ON  CustasProprietarioDivisaoApuracao.Num_cpda = CustasProprietarioDivisao.NumCpda_cpd ").Append(vbNewLine).
               Append(" INNER JOIN CustasProprietarioDivisaoApuracaoImpostoRetido ").Append(vbNewLine).
               Append("   ON CustasProprietarioDivisaoApuracaoImpostoRetido.NumCpda_cpdi = CustasProprietarioDivisaoApuracao.Num_cpda ").Append(vbNewLine).
               ToString
           },
            {
               "impostos_retidos_repasse",
               New StringBuilder(" SELECT CustasProprietarioDivisaoApuracaoImpostoRetido.TipoImposto_cpdi ").Append(vbNewLine).
               Append("      , TipoImpostoFixo.NomeImposto_fixo ").Append(vbNewLine).
               Append("      , CustasProprietarioDivisaoApuracaoImpostoRetido.ValBase_cpdi ").Append(vbNewLine).
               Append("      , CustasProprietarioDivisaoApuracaoImpostoRetido.PorcAliquotaImposto_cpdi ").Append(vbNewLine).
               Append("      , CustasProprietarioDivisaoApuracaoImpostoRetido.ValImposto_cpdi ").Append(vbNewLine).
               Append("      , CustasProprietarioDivisaoApuracaoImpostoRetido.CAP_cpdi ").Append(vbNewLine).
               Append(" FROM   CustasProprietarioDivisaoApuracaoImpostoRetido ").Append(vbNewLine).
               ToString
           },
            {
               "impostos_retidos_repasse_depositario",
               New StringBuilder(" SELECT CustasProprietarioDivisaoApuracaoImpostoRetido.*, TipoImpostoFixo.* ").Append(vbNewLine).
               Append(" FROM CustasProprietarioDivisaoApuracaoImpostoRetido ").Append(vbNewLine).
               Append(" INNER JOIN ( ").Append(vbNewLine).
               Append("       SELECT DISTINCT CodPesDep_cpp, CustasProprietarioDivisaoApuracao.Num_cpda, ").Append(vbNewLine).
               Append("               RepassePgto.EmpresaPgto_rpp, RepassePgto.ObraPgto_rpp, RepassePgto.NumProc_rpp ").Append(vbNewLine).
               Append("       FROM CustaProprietarioPagamento ").Append(vbNewLine).
               Append("       INNER JOIN RepassePgto ").Append(vbNewLine).
               Append("          ON RepassePgto.NumRepasse_rpp = CustaProprietarioPagamento.NumRepasseRpp_cpp ").Append(vbNewLine).
               Append("       INNER JOIN CustasProprietarioDivisaoApuracao ").Append(vbNewLine).
               Append("          ON CustasProprietarioDivisaoApuracao.NumRepasseRpp_cpda = RepassePgto.NumRepasse_rpp ").Append(vbNewLine).
               Append("    ) AS Apuracao ").Append(vbNewLine).
               Append("    ON Apuracao.Num_cpda = NumCpda_cpdi ").Append(vbNewLine).
               Append("  ").Append(vbNewLine).
               ToString
           },
            {
               "cap_taxa_administracao_empresa",
               New StringBuilder(" SELECT  Empresas.Codigo_emp, CapVendaEmpresa.CAP_cve, ConfigCapVendaEmpresa.Padrao_ccve ").Append(vbNewLine).
               Append(" FROM Empresas ").Append(vbNewLine).
               Append(" LEFT JOIN ConfigCapVendaEmpresa ").Append(vbNewLine).
               Append("    ON ConfigCapVendaEmpresa.Empresa_ccve = Empresas.Codigo_emp ").Append(vbNewLine).
               Append("    AND (ConfigCapVendaEmpresa.Padrao_ccve = 1 OR ConfigCapVendaEmpresa.Padrao_ccve IS NULL) ").Append(vbNewLine).
               Append(" LEFT JOIN CapVendaEmpresa ").Append(vbNewLine).
               Append("    ON CapVendaEmpresa.Empresa_cve = ConfigCapVendaEmpresa.Empresa_ccve ").Append(vbNewLine).
               Append("    AND CapVendaEmpresa.NumCcve_cve = ConfigCapVendaEmpresa.Num_ccve").Append(vbNewLine).
               Append("    AND CapVendaEmpresa.Configuracao_cve = 'wcapvenda19' ").Append(vbNewLine).
               ToString
           },
            {
               "TipoImpostoFixo",
               New StringBuilder(" SELECT 0  AS Tipo_fixo, 'IRRF'                                AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 1  AS Tipo_fixo, 'IRPJ'                                AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 2  AS Tipo_fixo, 'PIS'                                 AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 3  AS Tipo_fixo, 'COFINS'                              AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 4  AS Tipo_fixo, 'CSLL'                                AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 5  AS Tipo_fixo, 'INSS'                                AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 6  AS Tipo_fixo, 'ISS'                                 AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 7  AS Tipo_fixo, 'IPI'                                 AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 8  AS Tipo_fixo, 'IOF'                                 AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 9  AS Tipo_fixo, 'CIDE'                                AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 10 AS Tipo_fixo, 'RET/Pagamento Unificado de Tributos' AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 11 AS Tipo_fixo, 'CSRF'                                AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 12 AS Tipo_fixo, 'COSIRF'                              AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 13 AS Tipo_fixo, 'Contribuições Previdenciárias'       AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 80 AS Tipo_fixo, 'ICMS'                                AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 98 AS Tipo_fixo, 'Outros'                              AS NomeImposto_fixo UNION ").Append(vbNewLine).
               Append(" SELECT 99 AS Tipo_fixo, 'Outras multas'                       AS NomeImposto_fixo ").Append(vbNewLine).
               ToString
           },
            {
               "nota_fiscal_saida",
               New StringBuilder(" SELECT NotasFiscais.*, NotaFiscalEndereco.UF  AS UF, ModeloNF.CodModelo_mnf, Pessoas.nome_pes ").
               AppendLine(" FROM   NotasFiscais ").
               AppendLine(" INNER JOIN Pessoas ").
               AppendLine("    ON  NotasFiscais.CodPes_nf = Pessoas.cod_pes ").
               AppendLine(" LEFT JOIN ModeloNF ").
               AppendLine("    ON  NotasFiscais.NumMnf_nf = ModeloNF.Num_mnf ").
               AppendLine(" INNER JOIN ( ").
               AppendLine(" 			SELECT  ").
               AppendLine(" 				   NotaFiscalEndereco.Empresa_NfEnd ").
               AppendLine(" 				 , NotaFiscalEndereco.NumNf_NfEnd ").
               AppendLine(" 				 , NotaFiscalEndereco.TipoPes_NfEnd   AS TipoPes ").
               AppendLine(" 				 , NotaFiscalEndereco.CNPJ_NfEnd      AS CNPJ ").
               AppendLine(" 				 , NotaFiscalEndereco.InscrEst_NfEnd  AS InscEstadual ").
               AppendLine(" 				 , NotaFiscalEndereco.InscrMunic_NfEnd AS InscMunicipal ").
               AppendLine(" 				 , NotaFiscalEndereco.NumEnd_NfEnd    AS NumEndereco ").
               AppendLine(" 				 , NotaFiscalEndereco.Compl_NfEnd     AS Complemento ").
               AppendLine(" 				 , NotaFiscalEndereco.NumBrrLogBrr_NfEnd AS NumBairro ").
               AppendLine(" 				 , NotaFiscalEndereco.NumLogrLogBrr_NfEnd AS NumLogradouro ").
               AppendLine(" 				 , NotaFiscalEndereco.Estrangeiro_NfEnd AS Estrangeiro ").
               AppendLine(" 				 , NotasFiscais.CodPes_nf             AS CodPessoa ").
               AppendLine(" 				 , COALESCE(Logradouro.Desc_Logr , Empresas.Endereco_emp) AS Endereco ").
               AppendLine(" 				 , COALESCE(Logradouro.CEP_Logr , Empresas.CEP_emp) AS CEP ").
               AppendLine(" 				 , COALESCE(Bairro.Desc_brr , Empresas.Setor_emp) AS Bairro ").
               AppendLine(" 				 , COALESCE(Cidades.Desc_cid , Empresas.Cidade_emp) AS Cidade ").
               AppendLine(" 				 , COALESCE(Cidades.DescUF_cid , Empresas.UF_emp) AS UF ").
               AppendLine(" 				 , COALESCE(Cidades.Num_cid , CidadesEmpresa.Num_cid) AS NumCidade ").
               AppendLine(" 				 , COALESCE(Cidades.CodIBGE_cid , CidadesEmpresa.CodIBGE_cid) AS CodIBGE ").
               AppendLine(" 				 , COALESCE(Nacao.Codigo_Nacao , NacaoEmpresa.Codigo_Nacao) AS CodNacao ").
               AppendLine(" 				 , COALESCE(Nacao.Descr_Nacao , NacaoEmpresa.Descr_Nacao) AS DescrNacao ").
               AppendLine(" 				 , COALESCE(Nacao.CodBancoCentral_Nacao, NacaoEmpresa.CodBancoCentral_Nacao) AS CodNacaoBACEN ").
               AppendLine(" 				 , COALESCE(Cidades.CodMunicipio_cid , '') AS CodMunicipio ").
               AppendLine(" 			FROM   NotasFiscais ").
               AppendLine(" 			INNER JOIN Empresas ").
               AppendLine(" 			   ON  NotasFiscais.EmpresaEscr_nf = Empresas.Codigo_emp ").
               AppendLine(" 			LEFT JOIN Cidades AS CidadesEmpresa ").
               AppendLine(" 			   ON  Empresas.NumCid_emp = CidadesEmpresa.Num_cid ").
               AppendLine(" 			LEFT JOIN Nacao AS NacaoEmpresa ").
               AppendLine(" 			   ON  CidadesEmpresa.CodNacao_cid = NacaoEmpresa.Codigo_Nacao ").
               AppendLine(" 			INNER JOIN NotaFiscalEndereco ").
               AppendLine(" 			   ON  NotaFiscalEndereco.Empresa_NfEnd = NotasFiscais.Empresa_nf ").
               AppendLine(" 			   AND NotaFiscalEndereco.NumNf_NfEnd   = NotasFiscais.Num_nf ").
               AppendLine(" 			LEFT JOIN LogBairro ").
               AppendLine(" 			   ON  NotaFiscalEndereco.NumBrrLogBrr_NfEnd  = LogBairro.NumBrr_logBrr ").
               AppendLine(" 			   AND NotaFiscalEndereco.NumLogrLogBrr_NfEnd = LogBairro.NumLogr_logBrr ").
               AppendLine(" 			LEFT JOIN Logradouro ").
               AppendLine(" 			   ON  LogBairro.NumLogr_logBrr = Logradouro.Num_logr ").
               AppendLine(" 			LEFT JOIN Bairro ").
               AppendLine(" 			   ON  LogBairro.NumBrr_logBrr = Bairro.Num_brr ").
               AppendLine(" 			LEFT JOIN Cidades ").
               AppendLine(" 			   ON  Bairro.NumCid_brr = Cidades.Num_cid ").
               AppendLine(" 			LEFT JOIN Nacao ").
               AppendLine(" 			   ON  Cidades.CodNacao_cid = Nacao.Codigo_Nacao ").
               AppendLine(" 			WHERE  NotaFiscalEndereco.Tipo_NfEnd     = 2 ").
               AppendLine(" 			   AND NotaFiscalEndereco.Empresa_NfEnd = {0} ").
               AppendLine("           ) AS NotaFiscalEndereco ").
               AppendLine("    ON  NotaFiscalEndereco.Empresa_NfEnd = NotasFiscais.Empresa_nf ").
               AppendLine("    AND NotaFiscalEndereco.NumNf_NfEnd    = NotasFiscais.Num_nf ").Append(vbNewLine).ToString
           },
           {
             "inner_custaproprietariopagamento",
             New StringBuilder(" INNER JOIN CustaProprietarioPagamento ").
               Append("    ON  CustaProprietarioPagamento.Empresa_cpp = CustasProprietarioDivisao.Empresa_cpd ").
               Append("    AND CustaProprietarioPagamento.Prod_cpp    = CustasProprietarioDivisao.Prod_cpd ").
               Append("    AND CustaProprietarioPagamento.NumPer_cpp  = CustasProprietarioDivisao.NumPer_cpd ").
               Append("    AND CustaProprietarioPagamento.CodPes_cpp  = CustasProprietarioDivisao.CodPes_cpd ").
               Append("    AND CustaProprietarioPagamento.NumCpd_cpp  = CustasProprietarioDivisao.Num_cpd ").
               Append(vbNewLine).
               ToString
           }
           }

        ''' <summary>
        ''' Units to restrict the queries to. Each one is matched on its product and personalization
        ''' pair.
        ''' </summary>
        Public Property Unidades As IList(Of ObjetosDeNegocio.Venda.UnidadePersonalizada) Implements IUtilitarioSQLRepasseAluguel.Unidades
        ''' <summary>
        ''' When set, adds a join to UnidadeDetalhe and keeps only units whose responsible person
        ''' has this Codigo.
        ''' </summary>
        Public Property Responsavel As ObjetosDeNegocio.Venda.IPessoa Implements IUtilitarioSQLRepasseAluguel.Responsavel

        ''' <summary>
        ''' When set, filters by RazaoSocial as a LIKE pattern. The role it is matched against
        ''' depends on tipoPessoa.
        ''' </summary>
        Public Property Participante As ObjetosDeNegocio.Venda.IPessoa Implements IUtilitarioSQLRepasseAluguel.Participante

        ''' <summary>
        ''' Starts with an empty list, so Add and Clear work before any unit is assigned.
        ''' </summary>
        Public Sub New()
            ' The list is the only state created here. Participante and Responsavel start as
            ' Nothing, so MontaClausulaWhere skips both filters until a caller assigns them.
            Unidades = New List(Of ObjetosDeNegocio.Venda.UnidadePersonalizada)
        End Sub

        ''' <summary>
        ''' Adding the same unit twice repeats it in the IN list, which does not change the result.
        ''' </summary>
        Public Sub AdicioneUnidade(item As ObjetosDeNegocio.Venda.UnidadePersonalizada) Implements IUtilitarioSQLRepasseAluguel.AdicioneUnidade

            ' The entry only affects statements built by later MontaConsultaRepasse calls whose
            ' kind goes through MontaClausulaWhere. Statements already returned are plain strings
            ' and do not change.
            Unidades.Add(item)

        End Sub

        ''' <summary>
        ''' List.Remove drops only the first equal item. An item not in the list leaves it
        ''' unchanged.
        ''' </summary>
        Public Sub RemoverUnidade(item As ObjetosDeNegocio.Venda.UnidadePersonalizada) Implements IUtilitarioSQLRepasseAluguel.RemoverUnidade

            ' Matching uses the item type's Equals. A different object holding the same Codigo and
            ' Numero is removed only if that type compares by value.
            Unidades.Remove(item)

        End Sub

        ''' <summary>
        ''' After clearing, the queries are no longer restricted by unit.
        ''' </summary>
        Public Sub LimparUnidades() Implements IUtilitarioSQLRepasseAluguel.LimparUnidades

            ' Clear empties the same list object that Unidades points to. A list a caller assigned
            ' through the property is emptied as well, and no new list is created.
            Unidades.Clear()

        End Sub

        ''' <summary>
        ''' Doubles single quotes so the value can sit inside a '...' SQL literal. For example,
        ''' O'Neil becomes O''Neil. Nothing is returned as Nothing, which VB's &amp; concatenation
        ''' treats as an empty string.
        ''' </summary>
        Private Shared Function TextoLiteralSQL(valor As String) As String

            ' The early return avoids calling Replace on a null reference. Callers that
            ' concatenate the result get nothing added for a missing value.
            If valor Is Nothing Then Return Nothing

            ' Only the single quote is changed. Percent signs, underscores and square brackets
            ' pass through as typed, so inside a LIKE pattern they keep their wildcard meaning.
            Return valor.Replace("'", "''")

        End Function

        ''' <summary>
        ''' Turns "1, 2,3" into '1', '2', '3' for an IN list. Nothing or an empty string comes back
        ''' unchanged. An empty entry between two commas becomes ''.
        ''' </summary>
        Private Shared Function ListaLiteraisSQL(valores As String) As String

            ' Without this check, Split on an empty string would yield one empty entry, and the
            ' result would be a pair of quotes instead of an empty string.
            If String.IsNullOrEmpty(valores) Then Return valores

            ' Each entry is trimmed and then escaped before quoting, so "1, 2" and "1,2" give the
            ' same text. For example, " 7 ,O'X" becomes '7', 'O''X'. The separator in the output
            ' is always a comma followed by a space.
            Return String.Join(", ", valores.Split(","c).Select(Function(v) "'" & TextoLiteralSQL(v.Trim) & "'"))

        End Function

        ''' <summary>
        ''' Extends a WHERE clause that already holds at least one condition, because every added
        ''' filter starts with AND. It also appends any joins those filters need to querySQL. The
        ''' caller must put querySQL before the returned clause.
        ''' </summary>
        Private Function MontaClausulaWhere(tipoPessoa As Byte, ByRef querySQL As String, clausulaWHERE As String, empresaObras As String, tipoConsulta As Byte) As String

            ' Starts as an empty string, so when no unit is set, appending it to clausulaWHERE
            ' below changes nothing.
            Dim filtroUnidades As String = ""

            ' Unidades can be replaced with Nothing through its setter. Both Nothing and an empty
            ' list mean that no unit filter is added.
            If Not IsNothing(Me.Unidades) AndAlso Me.Unidades.Any Then

                ' Entries are joined in list order. A comma is put before every entry except the
                ' first, detected by filtroUnidades still being empty. Two units, 12/3 and 5/1,
                ' give '12|3', '5|1'.
                For Each unidade As ObjetosDeNegocio.Venda.UnidadePersonalizada In Me.Unidades

                    ' The text built here must match the SQL expression below it character for
                    ' character: Codigo, then '|', then Numero, with no padding.
                    filtroUnidades &= IIf(filtroUnidades <> "", ", ", "") & "'" & TextoLiteralSQL(unidade.Codigo & "|" & unidade.Numero) & "'"

                Next

                ' Prod and NumPer are joined with '|' on both sides so that each pair gives one
                ' distinct key. For example, product 12 with personalization 3 becomes '12|3',
                ' which cannot be confused with product 1 and personalization 23 ('1|23').
                filtroUnidades = " AND CAST(CustasProprietarioDivisao.Prod_cpd As varchar) + '|' + Cast(CustasProprietarioDivisao.NumPer_cpd as varchar) IN (" & filtroUnidades & ")"

            End If

            ' The unit condition goes into the AND chain ahead of the participant and responsible
            ' conditions. Because all of them are joined by AND, their order does not change which
            ' rows qualify.
            clausulaWHERE &= filtroUnidades

            ' Only ApuracaoImposto gets the company/work filter at this point. Its base query has
            ' no fn_ListEmpObr join, while the other kinds already carry one in their own text.
            If Not IsNothing(empresaObras) AndAlso tipoConsulta = CustasProprietarioTipo.ApuracaoImposto Then

                ' The join is appended to querySQL, not to the WHERE text. It therefore lands
                ' after the base FROM and joins, and before the WHERE that the caller attaches
                ' after this method returns.
                querySQL &= String.Format(dicQueries("inner_fn_listempobr_custasproprietariodivisaoapuracao"), empresaObras)
            End If

            ' With no participant set, none of the role branches runs, tipoPessoa is never read,
            ' and no join is added for a participant.
            If Not IsNothing(Me.Participante) Then

                ' A tipoPessoa that matches none of the Case values adds no participant condition,
                ' even though Participante is set. The rows are then not filtered by name at all.
                Select Case tipoPessoa

                    ' Matches the owner of each entry by the Nome_pes column that the base query
                    ' already exposes, so no join is added for this role.
                    Case FiltroConsultaRepassePessoa.Proprietario

                        ' In the Depositario query both Pessoas (the owner) and Pessoas2 (the
                        ' depositary) have a Nome_pes column. Without the prefix the name would be
                        ' ambiguous. The Pessoas prefix makes the filter apply to the owner.
                        If tipoConsulta.Equals(CByte(CustasProprietarioTipo.Depositario)) Then

                            ' Only single quotes are doubled, so any % or _ in RazaoSocial still
                            ' acts as a LIKE wildcard.
                            clausulaWHERE &= "   AND Pessoas.Nome_pes LIKE ('" & Replace(Me.Participante.RazaoSocial, "'", "''") & "')"

                        Else

                            ' The column is left unqualified here. This works only while the query
                            ' in use exposes a single Nome_pes column.
                            clausulaWHERE &= "   AND Nome_pes LIKE ('" & Replace(Me.Participante.RazaoSocial, "'", "''") & "')"

                        End If

                    ' Matches the depositary of each entry, found through the payment row's
                    ' CodPesDep_cpp, so the filter needs the payment table and a second person
                    ' join.
                    Case FiltroConsultaRepassePessoa.Depositario

                        ' The Depositario query already joins CustaProprietarioPagamento without
                        ' an alias. Joining it a second time would give SQL Server two tables with
                        ' the same exposed name, and the statement would fail. So the join is
                        ' added only for the other kinds.
                        If tipoConsulta <> CustasProprietarioTipo.Depositario Then

                            ' Links payment rows to each entry by the five-part key: company,
                            ' product, personalization, person and entry number. Entries with no
                            ' payment row drop out once this depositary filter is active.
                            querySQL &= vbNewLine & dicQueries("inner_custaproprietariopagamento")

                        End If

                        ' Pessoas is aliased as Pessoa1 so that it does not clash with a Pessoas
                        ' table already joined by the base query. The filter on the next line has
                        ' to use that alias.
                        querySQL &= vbNewLine & dicQueries("depositario")

                        ' With the two joins above, only entries with a payment whose depositary
                        ' name matches the pattern are kept. An entry with several matching
                        ' payments can appear once for each of them, because both joins are inner
                        ' joins.
                        clausulaWHERE &= "   AND Pessoa1.Nome_pes LIKE ('" + Replace(Me.Participante.RazaoSocial, "'", "''") + "')"

                    ' Both roles share one fragment, which is added as an inner join. An entry
                    ' with no sale participant of the chosen kind and name is removed, and an
                    ' entry that matches several participants is repeated once per match.
                    Case FiltroConsultaRepassePessoa.Inquilino,
                         FiltroConsultaRepassePessoa.Corretor


                        ' Placeholder {0} is the company/work list, {1} is the LIKE pattern and
                        ' {2} is the comparison operator. Tenants match Vendas.Tipo = 0 and
                        ' brokers match any other Tipo. The join to CustasProprietarioDivisao goes
                        ' through company, product and personalization.
                        querySQL &= String.Format(dicQueries("condicao_titular"), empresaObras,
                                                  Replace(Me.Participante.RazaoSocial, "'", "''"), IIf(tipoPessoa = FiltroConsultaRepassePessoa.Inquilino, "=", "<>"))

                End Select

            End If

            ' With no responsible person set, neither the UnidadeDetalhe join nor its condition is
            ' added, and units without a detail row stay in the result.
            If Not IsNothing(Me.Responsavel) Then

                ' The fragment joins UnidadeDetalhe on the company, product and personalization of
                ' each entry. Any entry whose unit has no detail row is dropped whenever this
                ' filter is active.
                querySQL &= dicQueries("responsavel")

                ' UnidadeDetalhe is brought in by the responsavel fragment appended just above.
                ' The join and this condition must always be added together.
                clausulaWHERE &= "   And UnidadeDetalhe.CodPesRespon_udt = " & Me.Responsavel.Codigo

            End If

            ' The extended WHERE text comes back as the return value, and the extra joins come
            ' back through querySQL. The caller must use both, joins first, or the conditions name
            ' tables the statement never joined.
            Return clausulaWHERE

        End Function

        ''' <summary>
        ''' Builds one SQL string for the given tipoConsulta. whereVazio adds WHERE 0 = 1, which
        ''' returns no rows. A tipoConsulta not listed returns an empty string. Date filters apply
        ''' only when both dates are non-empty, and BETWEEN includes both ends.
        ''' </summary>
        Public Function MontaConsultaRepasse(tipoConsulta As Byte, statusLancamento As Byte, tipoPessoa As Byte, dataInicial As String, dataFinal As String,
                                             empresaObras As String, Optional codigoEmpresa As Integer = 0, Optional codigoProduto As Integer = 0,
                                             Optional numeroPersonalizacao As Integer = 0, Optional codigoPessoa As Integer = 0, Optional numeroLancamento As Integer = 0,
                                             Optional numeroRepasse As Integer = 0, Optional whereVazio As Boolean = False, Optional incluirUnidade As Boolean = False,
                                             Optional incluirOrderBy As Boolean = True, Optional codigoApuracao As Integer = 0, Optional empresasSelecionadas As String = "",
                                             Optional codigoObra As String = "", Optional processoPagamento As Integer = 0) As String Implements IUtilitarioSQLRepasseAluguel.MontaConsultaRepasse
            ' Stays empty when tipoConsulta matches no Case, so the method then returns an empty
            ' string after Trim.
            Dim querySQL As String = ""
            ' Only some kinds build their conditions here. The others append their WHERE text
            ' straight to querySQL.
            Dim clausulaWHERE As String = ""

            ' Both dates are converted before any Case reads them, even for kinds that ignore
            ' dates. The later checks compare the converted text with an empty string, and CDate
            ' then parses it.
            dataInicial = MetodosGerais.InteroperabilizarData(dataInicial)

            ' The end date goes through the same conversion, so both bounds are handled alike when
            ' they reach FormatarDataBD.
            dataFinal = MetodosGerais.InteroperabilizarData(dataFinal)

            ' empresaObras gets its quotes doubled only here. Every later use, in the '{0}'
            ' placeholders of the fragments and inside MontaClausulaWhere, takes it as is.
            ' Escaping it again would turn one quote into four.
            empresaObras = TextoLiteralSQL(empresaObras)

            ' Each Case builds one complete statement on its own. No text carries over from one
            ' kind to another, apart from the converted dates and the escaped company/work list
            ' prepared above.
            Select Case tipoConsulta

                ' Lists the individual entries of CustasProprietarioDivisao with their transfer
                ' amount. The rows are filtered by status, repasse date, company/work list and the
                ' instance filters.
                Case CustasProprietarioTipo.Repasse

                    ' The fragment computes ValRepasse as ValCustas_cpd minus the sum of
                    ' ValTxAdm_cpd and ValCPMF_cpd. For example, 1000 - (100 + 5) gives 895.
                    querySQL = dicQueries("lancamentos_repasse")

                    ' With whereVazio set, neither the fn_ListEmpObr join nor MontaClausulaWhere
                    ' is applied. The statement only keeps its shape and columns.
                    If whereVazio Then
                        ' The empty version keeps the same wrapper and alias. The ORDER BY
                        ' appended below then still resolves.
                        querySQL = "SELECT *  FROM (" + vbNewLine + querySQL + vbNewLine & ") AS CustasProprietarioDivisao"

                        ' 0 = 1 is false for every row, so the statement returns no rows but still
                        ' carries the full column list of the normal query.
                        clausulaWHERE = "WHERE 0 = 1" + vbNewLine
                    Else
                        ' The inner query is wrapped and given the alias CustasProprietarioDivisao
                        ' on purpose. Filters written as CustasProprietarioDivisao.Status_cpd,
                        ' DataRepasse_cpd, Prod_cpd and NumPer_cpd, including those added later by
                        ' MontaClausulaWhere, then resolve against the derived table. That table
                        ' also exposes the computed ValRepasse and UnidadePer's Empresa_unid and
                        ' Obra_unid, which the fn_ListEmpObr join needs.
                        querySQL = "SELECT * FROM (" + vbNewLine + querySQL + vbNewLine & ") AS CustasProprietarioDivisao " & vbNewLine & _
                        "INNER JOIN fn_ListEmpObr('" & empresaObras & "', ',') AS EmpObras " & vbNewLine & _
                        "   ON  EmpObras.Empresa = CustasProprietarioDivisao.Empresa_unid " & vbNewLine & _
                        "   AND EmpObras.Obra    = CustasProprietarioDivisao.Obra_unid "

                        ' Starts bare. The status Case below writes the first condition, and every
                        ' later filter attaches to it with AND.
                        clausulaWHERE = "WHERE "

                        ' statusLancamento is compared against FiltroStatusRepasse members, and
                        ' the Case that matches decides how the status condition is written.
                        Select Case statusLancamento

                            ' For any value up to Repassado, the number itself is written into the
                            ' condition. The filter value and the stored Status_cpd are therefore
                            ' compared number for number.
                            Case Is <= FiltroStatusRepasse.Repassado

                                clausulaWHERE &= " CustasProprietarioDivisao.Status_cpd = " & statusLancamento & vbNewLine

                            Case FiltroStatusRepasse.Todos

                                clausulaWHERE &= " CustasProprietarioDivisao.Status_cpd IN(1, 2)" & vbNewLine

                        End Select

                        ' VB's And evaluates both comparisons. The range is added only when both
                        ' converted dates are non-empty, so a single date bounds nothing.
                        If dataInicial <> "" And dataFinal <> "" Then

                            ' Both ends go through FormatarDataBD with False as the second
                            ' argument. BETWEEN keeps rows that fall on either boundary date, so a
                            ' range from the 1st to the 31st includes both of those days.
                            clausulaWHERE &= "   AND CustasProprietarioDivisao.DataRepasse_cpd BETWEEN " & MetodosGerais.FormatarDataBD(CDate(dataInicial), False) & vbNewLine & _
                            " AND " & MetodosGerais.FormatarDataBD(CDate(dataFinal), False) & vbNewLine

                        End If

                        ' MontaClausulaWhere may append joins to querySQL through ByRef. It must
                        ' run before the WHERE text is attached to querySQL, so that the joins
                        ' land ahead of the WHERE.
                        clausulaWHERE = MontaClausulaWhere(tipoPessoa, querySQL, clausulaWHERE, empresaObras, tipoConsulta) & vbNewLine

                    End If

                    ' Rows are ordered by owner, then entry number, then entry type. With
                    ' incluirOrderBy False, the IIf yields an empty string and no ORDER BY is
                    ' written.
                    querySQL &= vbNewLine & clausulaWHERE & vbNewLine & _
                            IIf(incluirOrderBy, "ORDER BY CustasProprietarioDivisao.CodPes_cpd, CustasProprietarioDivisao.Num_cpd, CustasProprietarioDivisao.TipoLanc_cpd", "")

                ' Lists the payments that split one entry among depositaries. The entry is
                ' identified by the five key values passed in.
                Case CustasProprietarioTipo.RepassePorDepositario

                    ' The payments are wrapped in a derived table aliased
                    ' CustasProprietarioDivisao. StatusRepasse is 1 while a payment has no
                    ' NumRepasseRpp_cpp and 2 once it has one. The outer LEFT JOIN exposes the
                    ' RepassePgto columns and keeps payments not yet linked.
                    querySQL = dicQueries("detalhe_lanc_depositario")
                    ' With whereVazio set, the five key values are ignored and the statement
                    ' returns no rows.
                    If whereVazio Then

                        querySQL &= "WHERE 0 = 1"

                    Else

                        ' These values are Integer, so they go into the SQL without quotes. The
                        ' unqualified _cpp columns resolve against the derived table.
                        querySQL &= "WHERE Empresa_cpp = " & codigoEmpresa & vbNewLine & _
                        "   AND Prod_cpp = " & codigoProduto & vbNewLine & _
                        "   AND NumPer_cpp = " & numeroPersonalizacao & vbNewLine & _
                        "   AND CodPes_cpp = " & codigoPessoa & vbNewLine & _
                        "   AND NumCpd_cpp = " & numeroLancamento

                    End If

                    ' Orders by depositary code in every case. incluirOrderBy is not read for this
                    ' kind.
                    querySQL &= vbNewLine & "ORDER BY CodPesDep_cpp"

                ' Builds the receivable-side details of one entry from two sources: contract
                ' installments and guaranteed-rent receipts.
                Case CustasProprietarioTipo.Contrato

                    ' The outer SELECT wraps a UNION of contract rows and guaranteed-rent rows.
                    ' IndicativoAdiantamento is 1 only when TipoVenda is 1 and the LEFT JOIN
                    ' further down found a receivable row. A missing row gives NULL, then 0, then
                    ' a flag of 0.
                    querySQL &= "SELECT *, " & vbNewLine & _
                                "   CASE WHEN TipoVenda = 1 AND ISNULL(EmpresaCpd_cpcr, 0) <> 0 THEN 1 " & vbNewLine & _
                                "      ELSE 0 " & vbNewLine & _
                                "   END  AS IndicativoAdiantamento " & vbNewLine & _
                                "   FROM   ( " & vbNewLine

                    ' The contract fragment selects NULL for Recebimento and TipoRecebimento. Its
                    ' columns then line up with the guaranteed-rent branch, which supplies real
                    ' values for those two positions.
                    querySQL &= dicQueries("detalhes_lanc_contrato")

                    ' The person join has to come after the fragment and before condicao_detalhe,
                    ' because that text starts with WHERE.
                    querySQL &= "INNER JOIN Pessoas " & vbNewLine & _
                                "   ON Vendas.Cliente_Ven = Pessoas.cod_pes " & vbNewLine

                    ' Each branch checks whereVazio separately, but both read the same flag, so
                    ' the two branches are always filtered the same way.
                    If whereVazio Then

                        querySQL &= "WHERE 0 = 1"

                    Else

                        ' Each branch of the UNION gets its own copy of condicao_detalhe. A single
                        ' WHERE placed after the UNION would bind only to the second SELECT and
                        ' leave the contract branch unfiltered.
                        querySQL &= String.Format(dicQueries("condicao_detalhe"), codigoEmpresa, codigoProduto, numeroPersonalizacao, codigoPessoa, numeroLancamento)

                    End If

                    ' Both branches must keep the same column count and order: Empresa, Obra,
                    ' Venda, TipoParc, Parcela, Recebimento, TipoRecebimento, ParcelaGeral,
                    ' TipoVenda, cod_pes, nome_pes, the personalization number, Num_cpd, Prod_cpd
                    ' and CodPes_cpd. Output names come from the first branch, which is why the
                    ' outer join below uses Repasse.Personalizacao.
                    querySQL &= vbNewLine + "UNION"

                    ' The guaranteed-rent branch reads only VendasRecebidas, not the
                    ' Vendas/VendasRecebidas union used by the contract branch. UNION also drops
                    ' rows that are identical in every column across the two branches.
                    querySQL &= vbNewLine & dicQueries("detalhes_lanc_aluggarantido")

                    ' This branch finds the client through VendasRecebidas.Cliente_VRec, the table
                    ' it already joined. A receipt whose client has no Pessoas row is left out.
                    querySQL &= "INNER JOIN Pessoas " & vbNewLine & _
                                "   ON Pessoas.cod_pes = VendasRecebidas.Cliente_VRec " & vbNewLine

                    If whereVazio Then

                        querySQL &= "WHERE 0 = 1"

                    Else

                        ' The second copy uses the same five arguments, so both branches describe
                        ' the same entry.
                        querySQL &= String.Format(dicQueries("condicao_detalhe"), codigoEmpresa, codigoProduto, numeroPersonalizacao, codigoPessoa, numeroLancamento)

                    End If

                    ' A LEFT JOIN keeps entries that have no receivable in
                    ' CustasProprietarioContasReceber. For those rows EmpresaCpd_cpcr is NULL,
                    ' which sets the advance flag to 0.
                    querySQL &= " )    AS Repasse " & vbNewLine & _
                                " LEFT JOIN CustasProprietarioContasReceber " & vbNewLine & _
                               "  ON  Repasse.Empresa = CustasProprietarioContasReceber.EmpresaCpd_cpcr" & vbNewLine & _
                               " AND Repasse.Prod_cpd = CustasProprietarioContasReceber.ProdCpd_cpcr " & vbNewLine & _
                               " AND Repasse.Personalizacao = CustasProprietarioContasReceber.NumPerCpd_cpcr " & vbNewLine & _
                               " AND Repasse.CodPes_cpd = CustasProprietarioContasReceber.CodPesCpd_cpcr " & vbNewLine & _
                               " AND Repasse.Num_cpd = CustasProprietarioContasReceber.NumCpd_cpcr" & vbNewLine

                ' Lists the discounts recorded against one entry, with the sale type and the
                ' buyer's name.
                Case CustasProprietarioTipo.Desconto

                    ' The fragment sets IndicativoAdiantamento to 1 only for sale type 1 when its
                    ' LEFT JOIN found a receivable row for the same entry key. Otherwise it is 0.
                    querySQL = dicQueries("detalhe_lanc_desconto")

                    ' The buyer is found through Cliente_Ven of the Vendas union. A sale whose
                    ' client has no Pessoas row removes the discount from the result.
                    querySQL &= "INNER JOIN Pessoas " & vbNewLine & _
                                "   ON Vendas.Cliente_Ven = Pessoas.cod_pes " & vbNewLine

                    If whereVazio Then

                        querySQL &= "WHERE 0 = 1"

                    Else

                        ' condicao_detalhe fills its five placeholders in order: company, product,
                        ' personalization, person and entry number. Each is an Integer written
                        ' without quotes, and the omitted ones default to 0.
                        querySQL &= String.Format(dicQueries("condicao_detalhe"), codigoEmpresa, codigoProduto, numeroPersonalizacao, codigoPessoa, numeroLancamento)

                    End If

                ' Lists the property costs of one entry with the unit identifier, owner name and
                ' contract type.
                Case CustasProprietarioTipo.Imovel

                    ' This kind always applies the key filter, and whereVazio has no effect here.
                    querySQL = dicQueries("detalhe_lanc_imovel")

                    ' Every join in detalhe_lanc_imovel is an inner join. A cost row appears only
                    ' if its unit, person and UnidadeDetalhe rows all exist.
                    querySQL &= String.Format(dicQueries("condicao_detalhe"), codigoEmpresa, codigoProduto, numeroPersonalizacao, codigoPessoa, numeroLancamento)

                ' Lists the rent withholdings of one entry. They are flagged as advances the same
                ' way as the discount query.
                Case CustasProprietarioTipo.RetAluguel

                    ' As with Imovel, the key filter is always applied whatever whereVazio says.
                    querySQL = dicQueries("detalhe_lanc_retaluguel")

                    ' The fragment's LEFT JOIN also matches the work, sale and installment number.
                    ' The advance flag is therefore 1 only when that exact installment has a
                    ' receivable and the sale type is 1.
                    querySQL &= String.Format(dicQueries("condicao_detalhe"), codigoEmpresa, codigoProduto, numeroPersonalizacao, codigoPessoa, numeroLancamento)

                ' Groups paid repasses per depositary for the company/work list and adds the total
                ' withheld tax of each repasse.
                Case CustasProprietarioTipo.Depositario

                    ' lancamentos_depositario uses {0} in three places. String.Format fills all
                    ' three with the same company/work list.
                    querySQL = String.Format(dicQueries("lancamentos_depositario"), empresaObras)

                    If whereVazio Then

                        ' clausulaWHERE is still empty for this kind, so this is the first text it
                        ' receives.
                        clausulaWHERE &= "WHERE 0 = 1" & vbNewLine

                    Else

                        ' Only payments already tied to a repasse qualify. The fragment's inner
                        ' join to RepassePgto excludes the others as well, and this condition
                        ' gives the later AND filters a first condition to follow.
                        clausulaWHERE &= "      WHERE CustaProprietarioPagamento.NumRepasseRpp_cpp IS NOT NULL" & vbNewLine

                        ' The range is applied to the same COALESCE expression that the fragment
                        ' returns as DataRepasse_cpd, so the filter and the displayed date agree.
                        If dataInicial <> "" And dataFinal <> "" Then

                            ' The date filter repeats the selected expression. It uses the process
                            ' installment's payment date when there is one, and otherwise the
                            ' repasse payment date.
                            clausulaWHERE &= "         AND COALESCE(Parc_Proc.DtPagParc_proc, DataPgto_rpp) BETWEEN " & MetodosGerais.FormatarDataBD(CDate(dataInicial), False) & " AND " _
                                & MetodosGerais.FormatarDataBD(CDate(dataFinal), False) & vbNewLine

                        End If

                        ' The joins that MontaClausulaWhere appends to querySQL must come before
                        ' both the WHERE and the GROUP BY that are appended next. That is why it
                        ' is called here and not after.
                        clausulaWHERE = MontaClausulaWhere(tipoPessoa, querySQL, clausulaWHERE, empresaObras, tipoConsulta) & vbNewLine

                    End If

                    ' Every non-aggregated column in the lancamentos_depositario SELECT list must
                    ' also appear here. A column added to that fragment without being added here
                    ' makes SQL Server reject the query. ValRepasse_cpp is summed per depositary,
                    ' repasse and payment date.
                    querySQL &= clausulaWHERE + "      GROUP BY CustaProprietarioPagamento.CodPesDep_cpp, CustaProprietarioPagamento.NumRepasseRpp_cpp," +
                                vbNewLine + "         COALESCE(Parc_Proc.DtPagParc_proc, RepassePgto.DataPgto_rpp), RepassePgto.EmpresaPgto_rpp," +
                                vbNewLine + "         RepassePgto.ObraPgto_rpp, RepassePgto.NumProc_rpp, Empresas.Desc_emp, CustasProprietarioDivisao.Status_cpd," +
                                vbNewLine + "         Obras.Descr_obr, Pessoas2.Nome_pes, Pessoas2.cpf_pes, CustaProprietarioPagamento.Empresa_cpp," +
                                vbNewLine + "         RepassePgto.TipoRepasse_rpp, ValorImposto.ValImpostoRetidoTotal_cpda  "

                    ' The grouped query is wrapped so that ORDER BY can refer to the output column
                    ' nome_pes by its name.
                    querySQL = "SELECT * FROM (" + vbNewLine + querySQL & vbNewLine & ") AS RepasseDepositario" & vbNewLine & _
                        IIf(incluirOrderBy, "ORDER BY RepasseDepositario.nome_pes", "")

                ' Lists the entries paid under one repasse number, each with its share of that
                ' payment.
                Case CustasProprietarioTipo.PorDepositario

                    ' The fragment joins Empresas, Pessoas, UnidadePer and PrdSrv with inner
                    ' joins. An entry missing any of those rows is left out of the list.
                    querySQL = dicQueries("detalhe_lanc_pordepositario")

                    If whereVazio Then

                        querySQL &= "      WHERE 0 = 1"

                    Else

                        ' numeroRepasse defaults to 0 when it is not passed, and the number is
                        ' compared as it is.
                        querySQL &= "      WHERE RepassePgto.NumRepasse_rpp = " & numeroRepasse

                    End If

                    ' No ORDER BY is added for this kind, whatever incluirOrderBy says, so SQL
                    ' Server decides the row order.
                    querySQL = "SELECT * FROM (" + vbNewLine + querySQL & vbNewLine & ") AS LancamentosRepasse"

                ' Returns the street, district, city, state, CEP and address complement of one
                ' unit, taken from its detail row.
                Case CustasProprietarioTipo.DadosCustaImovel

                    ' Every address table is joined with INNER JOIN. A unit without a full street,
                    ' district and city chain returns no row.
                    querySQL = " SELECT Prod_udt, NumPer_udt, Desc_logr, Desc_brr, Desc_cid, DescUF_cid, CEP_Logr, ComplEnd_udt " & vbNewLine & _
                    " FROM UnidadeDetalhe " & vbNewLine & _
                    " INNER JOIN LogBairro " & vbNewLine & _
                    "    ON  UnidadeDetalhe.NumBrrLogBrr_udt  = LogBairro.NumBrr_logBrr " & vbNewLine & _
                    "    AND UnidadeDetalhe.NumLogrLogBrr_udt = LogBairro.NumLogr_logBrr " & vbNewLine & _
                    " INNER JOIN Logradouro " & vbNewLine & _
                    "    ON Logradouro.Num_logr = LogBairro.NumLogr_logBrr " & vbNewLine & _
                    " INNER JOIN Bairro " & vbNewLine & _
                    "    ON Bairro.Num_brr = LogBairro.NumBrr_logBrr " & vbNewLine & _
                    " INNER JOIN Cidades " & vbNewLine & _
                    "    ON Cidades.Num_cid = Bairro.NumCid_brr " & vbNewLine

                    If whereVazio Then

                        querySQL &= " WHERE 0 = 1 "

                    Else

                        ' Only company, product and personalization identify the unit here. The
                        ' person and entry number arguments are not used by this kind.
                        querySQL &= " WHERE Empresa_udt = " & codigoEmpresa & vbNewLine & _
                        "   AND Prod_udt    = " & codigoProduto & vbNewLine & _
                        "   AND NumPer_udt  = " & numeroPersonalizacao

                    End If

                ' Sums transfer amounts per owner, and per unit as well when incluirUnidade is
                ' set.
                Case CustasProprietarioTipo.PorProprietario

                    ' querySQL is empty at this point, so appending has the same effect as
                    ' assigning. The fragment's {0} receives the company/work list.
                    querySQL &= String.Format(dicQueries("lancamentos_agrp_proprietario"), empresaObras)

                    ' The empty clause still goes inside the wrapper below, so the grouped outer
                    ' query returns no rows but keeps its columns.
                    If whereVazio Then

                        clausulaWHERE = "WHERE 0 = 1"

                    Else

                        ' statusLancamento is compared with Status_cpd exactly as passed in.
                        clausulaWHERE = "WHERE  CustasProprietarioDivisao.Status_cpd =  " & statusLancamento & vbNewLine

                        ' The range applies to each entry's DataRepasse_cpd before grouping, so
                        ' the sums cover only entries inside the range.
                        If dataInicial <> "" And dataFinal <> "" Then

                            clausulaWHERE &= " AND  CustasProprietarioDivisao.DataRepasse_cpd BETWEEN " & MetodosGerais.FormatarDataBD(CDate(dataInicial), False) & " AND " & MetodosGerais.FormatarDataBD(CDate(dataFinal), False) & vbNewLine

                        End If

                        ' The joins that MontaClausulaWhere appends to querySQL, and the
                        ' conditions it returns, both end up inside the derived table built next.
                        clausulaWHERE = MontaClausulaWhere(tipoPessoa, querySQL, clausulaWHERE, empresaObras, tipoConsulta) & vbNewLine

                    End If

                    ' The filtered rows are re-aggregated per owner, company, work and status,
                    ' with the unit columns added when incluirUnidade is set. Each row contributes
                    ' ValCustas - (ValTxAdm + ValCPMF). For example, 1000 - (100 + 5) = 895.
                    ' clausulaWHERE sits inside the parentheses, so it filters before grouping.
                    querySQL = " SELECT CodPes_cpd, nome_pes, SUM(ValCustas_cpd - (ValTxAdm_cpd + ValCPMF_cpd)) As ValRepasse " & vbNewLine & _
                                                        IIf(incluirUnidade, ", Identificador_unid, NumPer_cpd, Prod_cpd, Descricao_psc ", "") & vbNewLine & _
                               "      , Empresa_cpd, Obra_unid, Status_cpd, tipo_pes, cpf_pes  " & vbNewLine & _
                               " FROM  (" & vbNewLine & querySQL & _
                               clausulaWHERE & _
                               ") As CustasProprietarioDivisao " & vbNewLine & _
                               " GROUP BY [Empresa_cpd],[Desc_emp],[CodPes_cpd],[nome_pes], [Obra_unid], [Status_cpd], [tipo_pes], [cpf_pes]" & vbNewLine & _
                               IIf(incluirUnidade, ",[Identificador_unid],[NumPer_cpd],[Prod_cpd],[Descricao_psc]", "") & vbNewLine

                    ' With incluirOrderBy set, the summary is ordered by owner name.
                    querySQL &= IIf(incluirOrderBy, "ORDER BY nome_pes", "")

                ' Lists the entries of one owner, or of every owner, with the payment amount of
                ' each, and can be narrowed to one unit.
                Case CustasProprietarioTipo.DetalheAgrpProprietario

                    ' Left empty, {1} leaves only a line break between ValRepasse and the next
                    ' column line, which starts with its own comma.
                    Dim columStatusRepasse As String = ""

                    ' Holds the RepassePgto join only for Repassado. Otherwise the statement has
                    ' no RepassePgto table, so no condition added below may refer to it.
                    Dim joinStatusRepasse As String = ""

                    ' Only the Repassado status fills placeholders {1} and {2}, with the
                    ' RepassePgto columns and the join. That inner join limits the rows to entries
                    ' already paid, and no Status_cpd filter is added for that case.
                    If statusLancamento = FiltroStatusRepasse.Repassado Then

                        ' The leading comma lets this text follow the ValRepasse column directly
                        ' in the SELECT list.
                        columStatusRepasse = ", RepassePgto.TipoRepasse_rpp, RepassePgto.NumRepasse_rpp, RepassePgto.DataPgto_rpp"

                        ' The join goes through the payment row's NumRepasseRpp_cpp, so only
                        ' payments already tied to a repasse remain.
                        joinStatusRepasse = " INNER JOIN RepassePgto " & vbNewLine & _
                                           "    ON  CustaProprietarioPagamento.NumRepasseRpp_cpp = RepassePgto.NumRepasse_rpp "

                    End If

                    ' Placeholder {0} is the company/work list, {1} adds extra columns and {2}
                    ' adds the extra join. The last two are empty unless the status is Repassado.
                    querySQL = String.Format(dicQueries("detalhe_lanc_agrpprorietario"), empresaObras, columStatusRepasse, joinStatusRepasse)

                    If whereVazio Then

                        querySQL &= "      WHERE 0 = 1"

                    Else

                        ' WHERE 0 = 0 is always true. It lets each optional filter below start
                        ' with AND no matter which of them are present.
                        querySQL &= String.Format("      WHERE 0 = 0 {0}", vbNewLine)

                        ' A codigoPessoa of zero or less leaves out the owner filter, so all
                        ' owners are listed.
                        querySQL &= IIf(codigoPessoa > 0, String.Format("         AND CustasProprietarioDivisao.CodPes_cpd = {0}{1}", codigoPessoa, vbNewLine), "")

                        ' With incluirUnidade set, both Prod_cpd and NumPer_cpd are compared.
                        querySQL &= IIf(incluirUnidade, String.Format("         AND CustasProprietarioDivisao.Prod_cpd = {0}{1}         AND CustasProprietarioDivisao.NumPer_cpd = {2}{1}", codigoProduto, vbNewLine, numeroPersonalizacao), "")

                        ' The range applies to DataRepasse_cpd inside the inner query, before the
                        ' LancamentosRepasse wrapper is added.
                        If dataInicial <> "" And dataFinal <> "" Then

                            querySQL &= "         AND  DataRepasse_cpd BETWEEN " & MetodosGerais.FormatarDataBD(CDate(dataInicial), False) & " AND " & MetodosGerais.FormatarDataBD(CDate(dataFinal), False) & vbNewLine

                        End If

                        ' EmAberto is the only status filtered by Status_cpd in this query.
                        ' Repassado is narrowed by the RepassePgto join instead.
                        If statusLancamento = FiltroStatusRepasse.EmAberto Then

                            ' Status 1 is written as a literal, not taken from statusLancamento.
                            querySQL &= " AND status_cpd = 1" & vbNewLine

                        End If

                    End If

                    ' The wrapper gives the rows the alias LancamentosRepasse, and the ORDER BY
                    ' below then uses the output column nome_pes.
                    querySQL = " Select * FROM (" & vbNewLine & querySQL & vbNewLine & ") As LancamentosRepasse "

                    querySQL &= IIf(incluirOrderBy, "ORDER BY nome_pes", "")

                ' Lists the tax assessments with their base and withheld totals, one row per
                ' assessment.
                Case CustasProprietarioTipo.ApuracaoImposto

                    ' The fragment ends after its last join and has no WHERE. The clause built
                    ' below supplies it.
                    querySQL = dicQueries("apuracao_imposto_repasses")

                    ' The base query joins every CustasProprietarioDivisao row that points to an
                    ' assessment. The GROUP BY added below collapses them back to one row per
                    ' assessment, and the status filter decides which assessments qualify.
                    clausulaWHERE = " WHERE "

                    If whereVazio Then

                        clausulaWHERE &= " 0 = 1 "

                    Else

                        ' Status is handled as in the Repasse kind, but here it is applied to the
                        ' entries linked to each assessment. An assessment qualifies if at least
                        ' one of its entries matches.
                        Select Case statusLancamento

                            Case Is <= FiltroStatusRepasse.Repassado

                                clausulaWHERE &= String.Format(" CustasProprietarioDivisao.Status_cpd = {0} ", statusLancamento)

                            Case FiltroStatusRepasse.Todos

                                clausulaWHERE &= " CustasProprietarioDivisao.Status_cpd IN (1, 2) "

                        End Select

                        ' For this kind the range is on the assessment's receipt date, not on the
                        ' entry's repasse date.
                        If dataInicial <> "" And dataFinal <> "" Then

                            clausulaWHERE &= String.Format(" AND CustasProprietarioDivisaoApuracao.DataRecebimento_cpda BETWEEN {0} AND {1} ",
                                         MetodosGerais.FormatarDataBD(CDate(dataInicial), False), MetodosGerais.FormatarDataBD(CDate(dataFinal), False))

                        End If

                        ' For this kind MontaClausulaWhere also adds the company/work join on the
                        ' assessment table.
                        clausulaWHERE = MontaClausulaWhere(tipoPessoa, querySQL, clausulaWHERE, empresaObras, tipoConsulta) & vbNewLine

                    End If

                    ' The clause is appended only after MontaClausulaWhere has added its joins to
                    ' querySQL, so those joins come before the WHERE.
                    querySQL &= clausulaWHERE

                    ' This list must repeat every column selected in apuracao_imposto_repasses.
                    ' Otherwise SQL Server refuses the GROUP BY.
                    querySQL &= " GROUP BY CustasProprietarioDivisaoApuracao.Num_cpda, CustasProprietarioDivisaoApuracao.ValBaseImpostoTotal_cpda, CustasProprietarioDivisaoApuracao.ValImpostoRetidoTotal_cpda, CustasProprietarioDivisaoApuracao.NumNf_cpda, CustasProprietarioDivisaoApuracao.Empresa_cpda, CustasProprietarioDivisaoApuracao.Obra_cpda, CustasProprietarioDivisaoApuracao.NumVenda_cpda, CustasProprietarioDivisaoApuracao.CodPesProprietario_cpda, CustasProprietarioDivisaoApuracao.DataRecebimento_cpda, CustasProprietarioDivisaoApuracao.NumRepasseRpp_cpda, Empresas.Desc_emp, Obras.descr_obr, Proprietario.nome_pes "

                    ' ORDER BY goes after the GROUP BY. Rows come out by owner code and then by
                    ' assessment number.
                    If incluirOrderBy Then

                        querySQL &= vbNewLine & " ORDER BY CustasProprietarioDivisaoApuracao.CodPesProprietario_cpda, CustasProprietarioDivisaoApuracao.Num_cpda "

                    End If

                ' Lists the entries tied to one assessment, together with the repasse the
                ' assessment belongs to, if there is one.
                Case CustasProprietarioTipo.ApuracaoRepasse

                    ' lancamentos_repasse is reused as a derived table. The LEFT JOIN to
                    ' RepassePgto keeps assessments not yet tied to a repasse, with NULL repasse
                    ' columns.
                    querySQL = " SELECT *, RepassePgto.NumRepasse_rpp, RepassePgto.TipoRepasse_rpp, RepassePgto.DataPgto_rpp " & _
                               " FROM ( " & dicQueries("lancamentos_repasse") & " ) AS CustasProprietarioDivisao " & _
                               " INNER JOIN CustasProprietarioDivisaoApuracao " & _
                               "    ON  CustasProprietarioDivisaoApuracao.Num_cpda = CustasProprietarioDivisao.NumCpda_cpd " & _
                               " LEFT JOIN RepassePgto " & _
                               "    ON  RepassePgto.NumRepasse_rpp = CustasProprietarioDivisaoApuracao.NumRepasseRpp_cpda "

                    If whereVazio Then

                        clausulaWHERE = " WHERE 0 = 1 "

                    Else

                        ' Lists the entries linked to the assessment given in codigoApuracao.
                        clausulaWHERE = String.Format(" WHERE CustasProprietarioDivisao.NumCpda_cpd = {0} ", codigoApuracao)

                    End If

                    ' No ORDER BY is added for this kind, and incluirOrderBy is not read.
                    querySQL &= clausulaWHERE

                ' Lists the withheld taxes of one assessment, with each tax name taken from the
                ' fixed TipoImpostoFixo list.
                Case CustasProprietarioTipo.ImpostoRetidoRepasse

                    ' The fragment selects TipoImpostoFixo.NomeImposto_fixo but does not join that
                    ' table. The LEFT JOIN appended next supplies it.
                    querySQL = dicQueries("impostos_retidos_repasse")

                    ' A LEFT JOIN keeps withheld-tax rows whose code is not in TipoImpostoFixo.
                    ' Such rows get a NULL NomeImposto_fixo.
                    querySQL &= String.Format(" LEFT JOIN ({0}) AS TipoImpostoFixo", dicQueries("TipoImpostoFixo"))

                    ' Tax codes are matched by number against the fixed list. For example, a
                    ' TipoImposto_cpdi of 6 gets the name ISS.
                    querySQL &= " ON CustasProprietarioDivisaoApuracaoImpostoRetido.TipoImposto_cpdi = TipoImpostoFixo.Tipo_fixo "


                    clausulaWHERE = " WHERE "

                    ' This kind ignores whereVazio. An assessment number of zero or less yields an
                    ' empty result.
                    If codigoApuracao <= 0 Then

                        clausulaWHERE &= " 0 = 1 "

                    Else

                        ' codigoApuracao is an Integer, so it is written without quotes.
                        clausulaWHERE &= String.Format(" CustasProprietarioDivisaoApuracaoImpostoRetido.NumCpda_cpdi =  {0} ", codigoApuracao)

                    End If

                    ' Rows are ordered by tax code first. The name and value columns only order
                    ' rows that share a code.
                    querySQL &= vbNewLine & clausulaWHERE & vbNewLine + " ORDER BY CustasProprietarioDivisaoApuracaoImpostoRetido.TipoImposto_cpdi, TipoImpostoFixo.NomeImposto_fixo, CustasProprietarioDivisaoApuracaoImpostoRetido.ValImposto_cpdi "

                ' Lists the outgoing invoice tied to one assessment, with its address and the
                ' address details of the issuing company.
                Case CustasProprietarioTipo.NotaFiscalSaida

                    ' codigoEmpresa fills {0} inside the address subquery of nota_fiscal_saida. An
                    ' invoice with no Tipo_NfEnd = 2 address for that company drops out through
                    ' the inner join.
                    querySQL = String.Format(dicQueries("nota_fiscal_saida"), codigoEmpresa) & _
                               " INNER JOIN CustasProprietarioDivisaoApuracao " & _
                               "    ON  CustasProprietarioDivisaoApuracao.NumNf_cpda     = NotasFiscais.Num_nf    " & _
                               " AND CustasProprietarioDivisaoApuracao.EmpresaNf_cpda = NotasFiscais.Empresa_nf "

                    If whereVazio Then

                        querySQL &= " WHERE  0 = 1 "

                    Else

                        ' Here codigoApuracao selects the assessment. codigoEmpresa was used only
                        ' inside the address subquery above.
                        querySQL &= String.Format(" WHERE  CustasProprietarioDivisaoApuracao.Num_cpda =  {0} ", codigoApuracao)

                    End If

                ' Lists companies together with the CAP configured for their administration fee.
                Case CustasProprietarioTipo.CapTaxaAdministracaoEmpresa

                    ' The LEFT JOINs keep every company. CAP_cve is NULL when a company has no
                    ' default configuration (Padrao_ccve 1 or NULL) or no matching CapVendaEmpresa
                    ' row.
                    querySQL = dicQueries("cap_taxa_administracao_empresa")

                    If whereVazio Then

                        ' The fragment ends with a line break, which separates its last join from
                        ' this WHERE.
                        querySQL &= "WHERE 0 = 1"

                    Else

                        ' empresasSelecionadas is a comma-separated list. Each entry is trimmed
                        ' and quoted, so "1, 2" becomes '1', '2'. It must hold at least one code.
                        querySQL = querySQL & " WHERE Empresas.Codigo_emp IN (" & ListaLiteraisSQL(empresasSelecionadas) & ") "

                    End If

                ' Lists the withheld taxes of the assessments tied to one depositary's payment
                ' process.
                Case CustasProprietarioTipo.ImpostoRetidoRepasseDepositario

                    ' The fragment's subquery uses DISTINCT, so each assessment is listed once per
                    ' depositary and process even when several payments share a repasse.
                    querySQL = dicQueries("impostos_retidos_repasse_depositario")

                    ' The same fixed tax-name list is joined here as in ImpostoRetidoRepasse, and
                    ' its ON condition follows next.
                    querySQL &= String.Format(" LEFT JOIN ({0}) AS TipoImpostoFixo", dicQueries("TipoImpostoFixo"))

                    querySQL &= " ON CustasProprietarioDivisaoApuracaoImpostoRetido.TipoImposto_cpdi = TipoImpostoFixo.Tipo_fixo "


                    If whereVazio Then

                        ' The ON text appended before ends in a space, which separates it from
                        ' this WHERE.
                        querySQL &= "WHERE 0 = 1"

                    Else

                        ' The numeric parts go in unquoted. Only codigoObra is a quoted string,
                        ' with its quotes doubled.
                        querySQL &= String.Format("WHERE EmpresaPgto_rpp = {0}", codigoEmpresa)
                        ' ObraPgto_rpp is compared as quoted text, unlike the numeric fields
                        ' around it. With the default empty codigoObra, it is compared with ''.
                        querySQL &= String.Format("  And ObraPgto_rpp = '{0}'", Replace(codigoObra, "'", "''"))
                        ' processoPagamento defaults to 0, and that number is compared as it is.
                        querySQL &= String.Format("  AND NumProc_rpp = {0}", processoPagamento)
                        ' CodPesDep_cpp comes from the Apuracao subquery, so this condition
                        ' selects the depositary.
                        querySQL &= String.Format("  AND CodPesDep_cpp = {0}", codigoPessoa)
                    End If

                    ' No WHERE text is ever assigned to clausulaWHERE in this kind. The filter
                    ' appended above is the only one.
                    querySQL &= vbNewLine & clausulaWHERE & vbNewLine + " ORDER BY CustasProprietarioDivisaoApuracaoImpostoRetido.TipoImposto_cpdi, TipoImpostoFixo.NomeImposto_fixo, CustasProprietarioDivisaoApuracaoImpostoRetido.ValImposto_cpdi "

            End Select

            ' Trim removes the leading spaces and line breaks that several fragments start with.
            Return querySQL.Trim

        End Function

    End Class
End Namespace
