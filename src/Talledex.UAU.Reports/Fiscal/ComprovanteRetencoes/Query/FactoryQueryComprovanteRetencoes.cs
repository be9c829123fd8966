/*
 * Builds the SQL text and parameter list for one kind of retention receipt query, chosen by the
 * query type given to the constructor. The constructor stores its inputs, registers @ano and
 * @config, and composes SqlRelatorio at once, so both are ready as soon as the object exists. The
 * two tax queries are multi-statement scripts: they fill a chain of temp tables, with #NFsConfig
 * first because the rest join to it, and end in one SELECT grouped by person, tax code and month.
 * Company and person lists go into the text as joined integers, while only year and configuration
 * are passed as parameters.
 */
using Talledex.UAU.Reports.Core.Contracts;
using Talledex.UAU.Reports.Fiscal.ComprovanteRetencoes.Enum;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Reports.Fiscal.ComprovanteRetencoes.Query
{
    public class FactoryQueryComprovanteRetencoes
    {
        EnTipoConsultaComprovanteRetencoes tipoConsulta;
        IUAUReportsConnection Connection;
        /// <summary>
        /// A value above zero makes SubQueryEmpresasConfig take companies from the configuration
        /// tables instead of the explicit company list.
        /// </summary>
        int configuracao;
        List<int> empresas;
        List<int> pessoasJuridicas;

        /// <summary>
        /// Left empty when the query type has no case or when person data is requested with no
        /// persons, and then there is no statement to run.
        /// </summary>
        internal string SqlRelatorio { get; set; }
        internal List<IUAUReportsParameter> Parameters { get; set; }

        internal FactoryQueryComprovanteRetencoes(IUAUReportsConnection connection, EnTipoConsultaComprovanteRetencoes ptipoConsulta, int ano, int configuracao, List<int> empresas, List<int> pessoasJuridicas)
        {
            // A null connection fails here, before any parameter is created. Null lists become
            // empty lists, so the later Any() and string.Join calls never see null.
            Connection = connection ?? throw new InvalidOperationException("A conexão com o banco de dados não foi inicializada. Verifique se o relatório está sendo executado corretamente.");
            this.tipoConsulta = ptipoConsulta;
            this.configuracao = configuracao;
            this.empresas = empresas ?? new List<int>();
            this.pessoasJuridicas = pessoasJuridicas ?? new List<int>();
            Parameters = new List<IUAUReportsParameter>();
            Parameters.Add(Connection.SQLAddParameter("@ano", typeof(int), ano));
            Parameters.Add(Connection.SQLAddParameter("@config", typeof(int), configuracao));
            // Must stay last, because the builders read tipoConsulta, configuracao and both lists,
            // which are assigned above.
            MontarConsulta();
        }

        private void MontarConsulta()
        {
            switch (tipoConsulta)
            {
                case EnTipoConsultaComprovanteRetencoes.DadosEmpresa:
                    SqlRelatorio = MontarConsultaDadosEmpresa();
                    break;
                case EnTipoConsultaComprovanteRetencoes.DadosPessoaJuridica:
                    SqlRelatorio = MontarConsultaDadosPessoaJuridica();
                    break;
                case EnTipoConsultaComprovanteRetencoes.PagamentosRetencoesCsll:
                    SqlRelatorio = MontarConsultaCsrf();
                    break;
                case EnTipoConsultaComprovanteRetencoes.RendimentosIrrfPj:
                    SqlRelatorio = MontarConsultaIrrf();
                    break;
                // A query type without a case leaves SqlRelatorio empty instead of throwing.
                default:
                    SqlRelatorio = string.Empty;
                    break;
            }
        }

        private string SubQueryEmpresasConfig
        {
            get
            {
                // With a positive configuration, the companies come from both the group table and
                // the configuration's own bookkeeping company, matched through the @config
                // parameter, and the explicit list is ignored.
                if (configuracao > 0)
                    return @"(SELECT Empresa_spcg FROM SPEDPisCofinsGrupo WHERE NumCspc_spcg = @config
                  UNION SELECT EmpresaEscr_cspc FROM ConfigSPEDPisCofins WHERE Num_cspc = @config)";
                // Otherwise the list is inlined, so [1, 5] gives "(1,5)". An empty list gives
                // "(0)" because an empty IN () would not parse.
                return empresas.Any() ? "(" + string.Join(",", empresas) + ")" : "(0)";
            }
        }

        private string FiltroPessoas
        {
            get
            {
                // An empty list means no person filter. The leading space is needed because the
                // text is placed right after "tipo_pes = 1", so [10, 20] gives " AND
                // Pessoas.Cod_pes IN (10,20)".
                if (pessoasJuridicas != null && pessoasJuridicas.Any())
                    return " AND Pessoas.Cod_pes IN (" + string.Join(",", pessoasJuridicas) + ")";
                return string.Empty;
            }
        }

        /// <summary>
        /// Starts the chain with the distinct notes (company, number) whose bookkeeping company is
        /// in the given set, with status 1 and type 1 or 2. Each temp-table builder drops its table
        /// first if it exists, so the script can run more than once in the same session.
        /// </summary>
        private string SqlCriarNFsConfig(string empresasSub) => $@"IF OBJECT_ID('tempdb..#NFsConfig') IS NOT NULL DROP TABLE #NFsConfig
                SELECT DISTINCT n.Empresa_nfe, n.Num_nfe
                INTO #NFsConfig
                FROM NotasFiscaisEnt n
                WHERE n.EmpresaEscr_nfe IN {empresasSub}
                   AND n.Status_nfe = 1
                   AND n.Tipo_nfe IN (1, 2)";

        /// <summary>
        /// Tabela temporária #ServFiltrado para CSRF — contém colunas de PIS, COFINS e CSLL
        /// </summary>
        private string SqlCriarServFiltradoCsrf => @"IF OBJECT_ID('tempdb..#ServFiltrado') IS NOT NULL DROP TABLE #ServFiltrado
                SELECT s.Empresa_nfets, s.NumNfe_nfets, s.ValTotServ_nfets,
                   s.CodImpostoPIS_nfets, s.ValPIS_nfets, s.OrigemBaseCalcPIS_nfets, s.ValBaseCalculoPIS_nfets,
                   s.CodImpostoCOFINS_nfets, s.ValCOFINS_nfets, s.OrigemBaseCalcCOFINS_nfets, s.ValBaseCalculoCOFINS_nfets,
                   s.CodImpostoCSSL_nfets, s.ValCSSL_nfets, s.OrigemBaseCalcCSSL_nfets, s.ValBaseCalculoCSSL_nfets,
                   ISNULL(p.ValTotProd_nfetp, 0) AS ValTotProd_nfetp
                INTO #ServFiltrado
                FROM NotaFiscalEntTotalServico s
                INNER JOIN #NFsConfig nf ON nf.Empresa_nfe = s.Empresa_nfets AND nf.Num_nfe = s.NumNfe_nfets
                LEFT JOIN NotaFiscalEntTotalProduto p ON s.Empresa_nfets = p.Empresa_nfetp AND s.NumNfe_nfets = p.NumNfe_nfetp";

        /// <summary>
        /// Tabela temporária #ServFiltrado para IRRF — contém colunas de IRRF
        /// </summary>
        private string SqlCriarServFiltradoIrrf => @"IF OBJECT_ID('tempdb..#ServFiltrado') IS NOT NULL DROP TABLE #ServFiltrado
                SELECT s.Empresa_nfets, s.NumNfe_nfets, s.ValTotServ_nfets,
                   s.CodImpostoIRRF_nfets, s.ValIRRF_nfets, s.OrigemBaseCalcIRRF_nfets, s.ValBaseCalculoIRRF_nfets,
                   s.NumCimpIRRF_nfets,
                   ISNULL(p.ValTotProd_nfetp, 0) AS ValTotProd_nfetp
                INTO #ServFiltrado
                FROM NotaFiscalEntTotalServico s
                INNER JOIN #NFsConfig nf ON nf.Empresa_nfe = s.Empresa_nfets AND nf.Num_nfe = s.NumNfe_nfets
                LEFT JOIN NotaFiscalEntTotalProduto p ON s.Empresa_nfets = p.Empresa_nfetp AND s.NumNfe_nfets = p.NumNfe_nfetp
                ";

        /// <summary>
        /// colunasExtras is pasted right after cp.DataEmissao_Pag, so it must begin with a comma.
        /// The CSRF script passes TipoProc_Pag and the IRRF script passes ProvisaoProc_Pag. The
        /// table has one row per paid installment, so a note paid in three installments appears
        /// three times, and the final queries collapse these rows with MIN on the payment date.
        /// </summary>
        private string SqlCriarPagamentosNF(string colunasExtras) => $@"IF OBJECT_ID('tempdb..#PagamentosNF') IS NOT NULL DROP TABLE #PagamentosNF
                SELECT n.Empresa_nfe, n.Num_nfe, n.Serie_nfe, n.NumNfAux_nfe,
                   n.CodPes_nfe, n.Especie_nfe, n.DataEmis_nfe,
                   cp.DataEmissao_Pag{colunasExtras}
                INTO #PagamentosNF
                FROM #NFsConfig nf
                INNER JOIN NotasFiscaisEnt n ON n.Empresa_nfe = nf.Empresa_nfe AND n.Num_nfe = nf.Num_nfe
                INNER JOIN Notfisc_Proc nfp ON nfp.Empresa_proc = n.Empresa_nfe AND nfp.NumNfe_Proc = n.Num_nfe
                INNER JOIN ContasPagas cp ON cp.Empresa_pag = nfp.Empresa_proc
                   AND cp.ObraProc_Pag = nfp.Obra_Proc
                   AND cp.NumProc_Pag = nfp.Num_Proc
                   AND cp.NumParc_Pag = nfp.NumParc_Proc";

        private string SqlCriarProvisionadosNF => @"IF OBJECT_ID('tempdb..#ProvisionadosNF') IS NOT NULL DROP TABLE #ProvisionadosNF
                SELECT n.Empresa_nfe, n.Num_nfe, n.Serie_nfe, n.NumNfAux_nfe,
                   n.CodPes_nfe, n.Especie_nfe, n.DataEmis_nfe
                INTO #ProvisionadosNF
                FROM #NFsConfig nf
                INNER JOIN NotasFiscaisEnt n ON n.Empresa_nfe = nf.Empresa_nfe AND n.Num_nfe = nf.Num_nfe
                INNER JOIN Notfisc_Proc nfp ON nfp.Empresa_proc = n.Empresa_nfe AND nfp.NumNfe_Proc = n.Num_nfe
                INNER JOIN Parc_Proc pp ON pp.Empresa_proc = nfp.Empresa_proc
                   AND pp.Obra_Proc = nfp.Obra_Proc
                   AND pp.Num_Proc = nfp.Num_Proc
                   AND pp.NumParc_Proc = nfp.NumParc_Proc
                WHERE pp.ProvParc_Proc = 1
                   AND YEAR(n.DataEmis_nfe) = @ano";

        private string MontarConsultaDadosEmpresa()
        {
            // Only the first company is looked up, and an empty list queries code 0.
            int empresaId = empresas.Any() ? empresas.First() : 0;
            return $"SELECT Desc_emp, CGC_emp FROM Empresas WHERE Codigo_emp = {empresaId}";
        }

        private string MontarConsultaDadosPessoaJuridica()
        {
            // With no persons the query text is empty instead of an IN () that would not parse.
            if (!pessoasJuridicas.Any())
                return string.Empty;
            return $"SELECT Cod_pes, Nome_pes, Cpf_pes FROM Pessoas WHERE Cod_pes IN (" + string.Join(",", pessoasJuridicas) + ")";
        }

        /// <summary>
        /// Consulta CSRF — PIS/COFINS/CSLL via pagamentos.
        /// Usa #ServFiltrado (com colunas de PIS/COFINS/CSLL) e considera as pessoas
        /// com ValPIS/COFINS/CSSL_nfets maior que zero.
        /// </summary>
        private string MontarConsultaCsrf()
        {
            // The script builds #NFsConfig, #ServFiltrado with PIS/COFINS/CSSL columns,
            // #PagamentosNF with TipoProc_Pag, and then #PessoasCSRF, which holds each
            // company/person pair that has a positive amount of any of the three taxes on a
            // selected note, with no year limit. These setup statements run under SET NOCOUNT ON,
            // and only the final SELECT runs with it off.
            string subQueryEmpresas = SubQueryEmpresasConfig;
            // #TabTempServ turns the three taxes into rows of note, code and base. The base
            // follows the origin: 1 uses the service total, 2 the stored base, 3 the product total
            // and 4 both totals added. An unmatched origin gives NULL, which SUM skips. Because
            // the branches are joined with UNION, identical rows are merged before summing. Rows
            // with the same code but a different base stay separate because of the GROUP BY. The
            // ISNULL on the product total in #ServFiltrado keeps origins 3 and 4 from becoming
            // NULL when a note has no product row.
            string filtroPessoas = FiltroPessoas;

            // The final SELECT takes each note's earliest payment whose TipoProc_Pag is not 3. It
            // keeps a note when that payment falls in @ano and its company/person pair is in
            // #PessoasCSRF with tipo_pes 1, then sums base and tax per person, code and month.
            // Data uses style 103 (dd/mm/yyyy) cut to its last seven characters, so it reads
            // mm/yyyy. This result has no Descricao column.
            return $@"SET NOCOUNT ON
                    {SqlCriarNFsConfig(subQueryEmpresas)}
                    {SqlCriarServFiltradoCsrf}
                    {SqlCriarPagamentosNF(", cp.TipoProc_Pag")}
                    IF OBJECT_ID('tempdb..#PessoasCSRF') IS NOT NULL DROP TABLE #PessoasCSRF
                    SELECT DISTINCT n.Empresa_nfe, n.CodPes_nfe
                    INTO #PessoasCSRF
                    FROM #ServFiltrado sf
                    INNER JOIN NotasFiscaisEnt n ON n.Empresa_nfe = sf.Empresa_nfets AND n.Num_nfe = sf.NumNfe_nfets
                    WHERE sf.ValPIS_nfets > 0 OR sf.ValCOFINS_nfets > 0 OR sf.ValCSSL_nfets > 0

                    IF OBJECT_ID('tempdb..#TabTempServ') IS NOT NULL DROP TABLE #TabTempServ
                    SELECT Empresa_nfets, NumNfe_nfets, SUM(ValImposto) AS ValImposto, CodImposto, ValBaseCalculo
                    INTO #TabTempServ
                    FROM (
                       SELECT Empresa_nfets, NumNfe_nfets, ValPIS_nfets AS ValImposto,
                          CodImpostoPIS_nfets AS CodImposto,
                          CASE OrigemBaseCalcPIS_nfets
                             WHEN 1 THEN ValTotServ_nfets
                             WHEN 2 THEN ValBaseCalculoPIS_nfets
                             WHEN 3 THEN ValTotProd_nfetp
                             WHEN 4 THEN ValTotServ_nfets + ValTotProd_nfetp
                          END ValBaseCalculo
                       FROM #ServFiltrado
                       WHERE CodImpostoPIS_nfets IS NOT NULL
                       UNION
                       SELECT Empresa_nfets, NumNfe_nfets, ValCOFINS_nfets,
                          CodImpostoCOFINS_nfets,
                          CASE OrigemBaseCalcCOFINS_nfets
                             WHEN 1 THEN ValTotServ_nfets
                             WHEN 2 THEN ValBaseCalculoCOFINS_nfets
                             WHEN 3 THEN ValTotProd_nfetp
                             WHEN 4 THEN ValTotServ_nfets + ValTotProd_nfetp
                          END
                       FROM #ServFiltrado
                       WHERE CodImpostoCOFINS_nfets IS NOT NULL
                       UNION
                       SELECT Empresa_nfets, NumNfe_nfets, ValCSSL_nfets,
                          CodImpostoCSSL_nfets,
                          CASE OrigemBaseCalcCSSL_nfets
                             WHEN 1 THEN ValTotServ_nfets
                             WHEN 2 THEN ValBaseCalculoCSSL_nfets
                             WHEN 3 THEN ValTotProd_nfetp
                             WHEN 4 THEN ValTotServ_nfets + ValTotProd_nfetp
                          END
                       FROM #ServFiltrado
                       WHERE CodImpostoCSSL_nfets IS NOT NULL
                    ) AS NotaFiscalEntTotalServico
                    GROUP BY Empresa_nfets, NumNfe_nfets, CodImposto, ValBaseCalculo

                    SET NOCOUNT OFF

                    SELECT Pessoas.Cod_pes, Pessoas.Nome_pes, Pessoas.Cpf_pes,
                       CodImposto AS Codigo,
                       SUM(ValBaseCalculo) AS TotalNota, SUM(ValImposto) AS TotalImposto,
                       RIGHT(CONVERT(VARCHAR(10), DataEmissao_Pag, 103), 7) AS Data
                    FROM (
                       SELECT MIN(p.DataEmissao_Pag) AS DataEmissao_Pag, p.Empresa_nfe, p.Num_nfe,
                          p.Serie_nfe, p.NumNfAux_nfe, p.CodPes_nfe, p.Especie_nfe
                       FROM #PagamentosNF p
                       WHERE p.TipoProc_Pag <> 3
                          AND EXISTS (SELECT 1 FROM #PessoasCSRF pc
                             WHERE pc.Empresa_nfe = p.Empresa_nfe AND pc.CodPes_nfe = p.CodPes_nfe)
                       GROUP BY p.Empresa_nfe, p.Num_nfe, p.Serie_nfe, p.NumNfAux_nfe, p.CodPes_nfe, p.Especie_nfe
                    ) AS NotasFiscaisEnt
                    INNER JOIN #TabTempServ AS NotaFiscalEntTotalServico
                       ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets
                       AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets
                    INNER JOIN Pessoas ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes
                    WHERE YEAR(NotasFiscaisEnt.DataEmissao_Pag) = @ano
                       AND Pessoas.tipo_pes = 1{filtroPessoas}
                    GROUP BY CodImposto, Pessoas.Cod_pes, Pessoas.Nome_pes, Pessoas.Cpf_pes,
                       RIGHT(CONVERT(VARCHAR(10), DataEmissao_Pag, 103), 7)";
        }

        /// <summary>
        /// Consulta IRRF — Rendimentos PJ, com o código 3208 pela data de pagamento e os demais
        /// códigos incluindo provisionados.
        /// Usa #ServFiltrado apenas com colunas de IRRF, #PagamentosNF com provisionado,
        /// #ProvisionadosNF para dados de provisionado.
        /// </summary>
        private string MontarConsultaIrrf()
        {
            // The IRRF script uses the same chain as the CSRF one, with IRRF columns in
            // #ServFiltrado, ProvisaoProc_Pag in #PagamentosNF, and #ProvisionadosNF added.
            // #PessoasIRRF only takes pairs from notes emitted in @ano with a positive IRRF
            // amount. #TabTempIRRF keeps one row for each service row that has an IRRF code, with
            // the base chosen by origin as in the CSRF script and no grouping.
            string subQueryEmpresas = SubQueryEmpresasConfig;
            // The result is two SELECTs joined by UNION ALL and split on the literal code '3208',
            // so no row can appear in both branches. The '3208' branch dates each note by its
            // earliest payment and keeps the note only when that payment falls in @ano.
            string filtroPessoas = FiltroPessoas;

            // The other branch merges provisioned notes, dated by emission, with payments, dated
            // by the payment when ProvisaoProc_Pag is 0 and by emission otherwise. It takes each
            // note's earliest date and keeps the note when that date falls in @ano. So a
            // provisioned note emitted in @ano and paid later is dated in @ano here, where the
            // '3208' branch would date it by its payment. Both branches add Descricao from
            // CodigoImposto, which is empty when no code row matches.
            return $@"SET NOCOUNT ON
                    {SqlCriarNFsConfig(subQueryEmpresas)}
                    {SqlCriarServFiltradoIrrf}
                    {SqlCriarPagamentosNF(", cp.ProvisaoProc_Pag")}
                    {SqlCriarProvisionadosNF}
                    IF OBJECT_ID('tempdb..#PessoasIRRF') IS NOT NULL DROP TABLE #PessoasIRRF
                    SELECT DISTINCT n.Empresa_nfe, n.CodPes_nfe
                    INTO #PessoasIRRF
                    FROM #ServFiltrado sf
                    INNER JOIN NotasFiscaisEnt n ON n.Empresa_nfe = sf.Empresa_nfets AND n.Num_nfe = sf.NumNfe_nfets
                    WHERE sf.ValIRRF_nfets > 0
                       AND YEAR(n.DataEmis_nfe) = @ano

                    IF OBJECT_ID('tempdb..#TabTempIRRF') IS NOT NULL DROP TABLE #TabTempIRRF
                    SELECT Empresa_nfets, NumNfe_nfets, NumCimpIRRF_nfets, ValIRRF_nfets AS ValImpostoIRRF,
                       CodImpostoIRRF_nfets AS CodImpostoIRRF,
                       CASE OrigemBaseCalcIRRF_nfets
                          WHEN 1 THEN ValTotServ_nfets
                          WHEN 2 THEN ValBaseCalculoIRRF_nfets
                          WHEN 3 THEN ValTotProd_nfetp
                          WHEN 4 THEN ValTotServ_nfets + ValTotProd_nfetp
                       END ValBaseCalculo
                    INTO #TabTempIRRF
                    FROM #ServFiltrado
                    WHERE CodImpostoIRRF_nfets IS NOT NULL

                    SET NOCOUNT OFF

                    SELECT Pessoas.Cod_pes, Pessoas.Nome_pes, Pessoas.Cpf_pes,
                       CodImpostoIRRF AS Codigo,
                       SUM(ValBaseCalculo) AS TotalNota, SUM(ValImpostoIRRF) AS TotalImposto,
                       RIGHT(CONVERT(VARCHAR(10), DataEmis_nfe, 103), 7) AS Data,
                       ISNULL(CodigoImposto.Descr_Cimp, '') AS Descricao
                    FROM (
                       SELECT p.Empresa_nfe, p.Num_nfe, p.Serie_nfe,
                          p.NumNfAux_nfe, p.CodPes_nfe, p.Especie_nfe,
                          MIN(p.DataEmissao_Pag) AS DataEmis_nfe
                       FROM #PagamentosNF p
                       WHERE EXISTS (SELECT 1 FROM #PessoasIRRF pi
                          WHERE pi.Empresa_nfe = p.Empresa_nfe AND pi.CodPes_nfe = p.CodPes_nfe)
                       GROUP BY p.Empresa_nfe, p.Num_nfe, p.Serie_nfe, p.NumNfAux_nfe, p.CodPes_nfe, p.Especie_nfe
                       HAVING YEAR(MIN(p.DataEmissao_Pag)) = @ano
                    ) AS NotasFiscaisEnt
                    INNER JOIN #TabTempIRRF AS NotaFiscalEntTotalServico
                       ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets
                       AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets
                    LEFT JOIN CodigoImposto
                       ON CodigoImposto.Num_Cimp = NotaFiscalEntTotalServico.NumCimpIRRF_nfets
                    INNER JOIN Pessoas ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes
                    WHERE CodImpostoIRRF = '3208'
                       AND Pessoas.tipo_pes = 1{filtroPessoas}
                    GROUP BY CodImpostoIRRF, Pessoas.Cod_pes, Pessoas.Nome_pes, Pessoas.Cpf_pes,
                       RIGHT(CONVERT(VARCHAR(10), DataEmis_nfe, 103), 7),
                       ISNULL(CodigoImposto.Descr_Cimp, '')
                    UNION ALL
                    SELECT Pessoas.Cod_pes, Pessoas.Nome_pes, Pessoas.Cpf_pes,
                       CodImpostoIRRF AS Codigo,
                       SUM(ValBaseCalculo) AS TotalNota, SUM(ValImpostoIRRF) AS TotalImposto,
                       RIGHT(CONVERT(VARCHAR(10), DataEmis_nfe, 103), 7) AS Data,
                       ISNULL(CodigoImposto.Descr_Cimp, '') AS Descricao
                    FROM (
                       SELECT n.Empresa_nfe, n.Num_nfe, n.Serie_nfe,
                          n.NumNfAux_nfe, n.CodPes_nfe, n.Especie_nfe,
                          MIN(n.DataEmis_nfe) AS DataEmis_nfe
                       FROM (
                          SELECT Empresa_nfe, Serie_nfe, NumNfAux_nfe,
                             CodPes_nfe, Especie_nfe, Num_nfe, DataEmis_nfe
                          FROM #ProvisionadosNF
                          UNION
                          SELECT Empresa_nfe, Serie_nfe, NumNfAux_nfe,
                             CodPes_nfe, Especie_nfe, Num_nfe,
                             CASE ProvisaoProc_Pag
                                WHEN 0 THEN DataEmissao_Pag
                                ELSE DataEmis_nfe
                             END AS DataEmis_nfe
                          FROM #PagamentosNF
                       ) AS n
                       WHERE EXISTS (SELECT 1 FROM #PessoasIRRF pi
                          WHERE pi.Empresa_nfe = n.Empresa_nfe AND pi.CodPes_nfe = n.CodPes_nfe)
                       GROUP BY n.Empresa_nfe, n.Num_nfe, n.Serie_nfe, n.NumNfAux_nfe, n.CodPes_nfe, n.Especie_nfe
                       HAVING YEAR(MIN(n.DataEmis_nfe)) = @ano
                    ) AS NotasFiscaisEnt
                    INNER JOIN #TabTempIRRF AS NotaFiscalEntTotalServico
                       ON NotasFiscaisEnt.Empresa_nfe = NotaFiscalEntTotalServico.Empresa_nfets
                       AND NotasFiscaisEnt.Num_nfe = NotaFiscalEntTotalServico.NumNfe_nfets
                    LEFT JOIN CodigoImposto
                       ON CodigoImposto.Num_Cimp = NotaFiscalEntTotalServico.NumCimpIRRF_nfets
                    INNER JOIN Pessoas ON NotasFiscaisEnt.CodPes_nfe = Pessoas.Cod_pes
                    WHERE CodImpostoIRRF <> '3208'
                       AND Pessoas.tipo_pes = 1{filtroPessoas}
                    GROUP BY CodImpostoIRRF, Pessoas.Cod_pes, Pessoas.Nome_pes, Pessoas.Cpf_pes,
                       RIGHT(CONVERT(VARCHAR(10), DataEmis_nfe, 103), 7),
                       ISNULL(CodigoImposto.Descr_Cimp, '')";
        }
    }
}
