// Stands in for the ParcelasTemp COM component (a Windows DLL that can't be had here): the members of its proxy
// (_ParcelasTempProxy) that ParcelasTempProxy's requests reach, computed from the database the component is connected
// to (AmbienteUAU.ConfigurarAmbienteWebServer's connection or, until one is given, appSettings UAUConnection of the
// program's configuration). A report's rows are written into a global temporary table whose name is the answer: the
// callers read it with SELECT * FROM.
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using ADODB;

namespace ParcelasTemp
{
    public class ParcelasTempProxyComponente : _ParcelasTempProxy
    {
        public static string Conexao = ConfigurationManager.AppSettings["UAUConnection"];

        /// <summary>The culture of the dates and numbers the callers send and read as text.</summary>
        static readonly CultureInfo Cultura = new CultureInfo("pt-BR");

        /// <summary>What an instalment received paid: its value with its additions, less its discount.</summary>
        const string Pago = "(ISNULL(r.Valor_Rec, 0) + ISNULL(r.VlCorrecao_Rec, 0) + ISNULL(r.VlCorrecaoAtr_Rec, 0) + ISNULL(r.VlJurosParc_Rec, 0) + " +
            "ISNULL(r.VlJuros_Rec, 0) + ISNULL(r.VlMulta_Rec, 0) + ISNULL(r.VlAcres_Rec, 0) + ISNULL(r.VlTaxaBol_Rec, 0) - ISNULL(r.VlDesconto_Rec, 0))";

        /// <summary>What executar makes of the command of sql with its parameters, on an open connection.</summary>
        static T Executar<T>(string sql, Dictionary<string, object> parametros, Func<SqlCommand, T> executar)
        {
            using (var conexao = new SqlConnection(Conexao))
            using (var comando = new SqlCommand(sql, conexao))
            {
                foreach (var parametro in parametros)
                    comando.Parameters.AddWithValue(parametro.Key, parametro.Value);
                conexao.Open();
                return executar(comando);
            }
        }

        /// <summary>Runs sql, whose INTO names the table {0}, and returns that table's name.</summary>
        static string Tabela(string sql, Dictionary<string, object> parametros)
        {
            string tabela = "##ParcelasTemp" + Guid.NewGuid().ToString("N");
            Executar(string.Format(sql, tabela), parametros, c => c.ExecuteNonQuery());
            return tabela;
        }

        /// <summary>The filter of the sales "empresa-obra/venda,…" on the columns given, each value a parameter.</summary>
        static string Vendas(string vendas, string empresa, string obra, string venda, Dictionary<string, object> parametros)
        {
            return "(" + string.Join(" OR ", vendas.Split(',').Select((chave, i) =>
            {
                string[] partes = chave.Split('-', '/');
                parametros["@e" + i] = int.Parse(partes[0]);
                parametros["@o" + i] = partes[1];
                parametros["@v" + i] = int.Parse(partes[2]);
                return $"({empresa} = @e{i} AND {obra} = @o{i} AND {venda} = @v{i})";
            })) + ")";
        }

        /// <summary>The filter leaving out the instalment types "'A', 'B'" on the column given, each a parameter.</summary>
        static string TiposFora(string tipos, string coluna, Dictionary<string, object> parametros)
        {
            var lista = (tipos ?? "").Split(',').Select(t => t.Trim().Trim('\'')).Where(t => t != "").ToList();
            for (int i = 0; i < lista.Count; i++)
                parametros["@t" + i] = lista[i];
            return lista.Count == 0 ? "" : $" AND {coluna} NOT IN ({string.Join(", ", lista.Select((t, i) => "@t" + i))})";
        }

        /// <summary>
        /// Each sale's row (one for each of its units) of the paid-amounts statement at the view date: what was paid
        /// before its year and in it, and what was owed at it (the open instalments and those paid after it), each
        /// also without the cost instalments, with the company's, work's and unit's data.
        /// </summary>
        public string ConsultarValoresPagosIRPF(string strVendaObraEmpresa, string strDataVisao, string strTiposParcelas)
        {
            DateTime visao = DateTime.Parse(strDataVisao, Cultura);
            var parametros = new Dictionary<string, object> { ["@inicio"] = new DateTime(visao.Year, 1, 1), ["@visao"] = visao };
            string recebidas = "FROM Recebidas r WHERE r.Empresa_rec = v.Empresa_ven AND r.Obra_Rec = v.Obra_Ven AND r.NumVend_Rec = v.Num_Ven" +
                TiposFora(strTiposParcelas, "r.Tipo_Rec", parametros);
            string abertas = "FROM ContasReceber c WHERE c.Empresa_prc = v.Empresa_ven AND c.Obra_Prc = v.Obra_Ven AND c.NumVend_prc = v.Num_Ven" +
                TiposFora(strTiposParcelas, "c.Tipo_Prc", parametros);
            string Soma(string de, string condicao, string valor) => $"(SELECT ISNULL(SUM({valor}), 0) {de} AND {condicao})";
            string devedor(string custas) => Soma(abertas, "1 = 1" + string.Format(custas, "c.NumCtp_prc"), "c.Valor_Prc") + " + " +
                Soma(recebidas, "r.Data_Rec > @visao" + string.Format(custas, "r.NumCtp_Rec"), Pago);
            string sql = "SELECT v.Empresa_ven AS Empresa_prc, v.Obra_Ven AS Obra_prc, v.Obra_Ven AS cod_obr, v.Num_Ven AS NumVend_prc, ISNULL(v.TipoVenda_Ven, 0) AS TipoVenda_ven, " +
                "v.Data_Ven, v.ValorTot_Ven AS ValorProvisao_Ven, ISNULL(e.Desc_emp, '') AS Desc_emp, e.CGC_emp, e.IE_emp, e.InscrMunic_emp, ISNULL(e.Endereco_emp, '') AS Endereco_emp, " +
                "ISNULL(e.Setor_emp, '') AS Setor_emp, ISNULL(e.Cidade_emp, '') AS Cidade_emp, ISNULL(e.UF_emp, '') AS UF_emp, ISNULL(e.CEP_emp, '') AS CEP_emp, o.Descr_obr AS descr_obr, " +
                "ISNULL(i.Produto_Itv, 0) AS Produto, ISNULL(i.CodPerson_Itv, 0) AS CodPerson, u.Identificador_unid AS Identificador, " +
                Soma(recebidas, "r.Data_Rec < @inicio", Pago) + " AS VlrPGExcAnterior, " +
                Soma(recebidas, "r.Data_Rec >= @inicio AND r.Data_Rec <= @visao", Pago) + " AS VlrPGnoAnoBase, " +
                devedor("") + " AS VlrSaldoDevedor, " +
                Soma(recebidas, "r.Data_Rec < @inicio AND r.NumCtp_Rec IS NULL", Pago) + " AS VlrPGExcAnteriorSemCusta, " +
                Soma(recebidas, "r.Data_Rec >= @inicio AND r.Data_Rec <= @visao AND r.NumCtp_Rec IS NULL", Pago) + " AS VlrPGnoAnoBaseSemCusta, " +
                devedor(" AND {0} IS NULL") + " AS VlrSaldoDevedorSemCusta " +
                "INTO {0} FROM Vendas v LEFT JOIN Empresas e ON e.Codigo_emp = v.Empresa_ven " +
                "LEFT JOIN Obras o ON o.Empresa_obr = v.Empresa_ven AND o.Cod_obr = v.Obra_Ven " +
                "LEFT JOIN ItensVenda i ON i.Empresa_itv = v.Empresa_ven AND i.Obra_Itv = v.Obra_Ven AND i.NumVend_Itv = v.Num_Ven " +
                "LEFT JOIN UnidadePer u ON u.Empresa_unid = i.Empresa_itv AND u.Prod_unid = i.Produto_Itv AND u.NumPer_unid = i.CodPerson_Itv " +
                "WHERE " + Vendas(strVendaObraEmpresa, "v.Empresa_ven", "v.Obra_Ven", "v.Num_Ven", parametros) + " ORDER BY v.Empresa_ven, v.Obra_Ven, v.Num_Ven";
            return Tabela(sql, parametros);
        }

        /// <summary>
        /// The instalments of the sales paid in the base year, each with its sale's key "empresa-obra-venda", its type's
        /// description, due date, payment date and what it paid, in the order of the sales.
        /// </summary>
        public string MontaDadosParcelaRecebida(string CodigoEmpresaObraVenda, short intAnoBase, string strTiposParcelas)
        {
            var parametros = new Dictionary<string, object> { ["@ano"] = (int)intAnoBase };
            string sql = "SELECT CAST(r.Empresa_rec AS VARCHAR(10)) + '-' + r.Obra_Rec + '-' + CAST(r.NumVend_Rec AS VARCHAR(10)) AS ChaveVenda, " +
                "r.Tipo_Rec AS Tipo_prc, p.Descricao_par, r.NumParc_Rec AS NumParc_prc, r.DataVenci_Rec AS data_prc, r.Data_Rec AS dataPror_prc, " + Pago + " AS Valor_PrcVenda " +
                "INTO {0} FROM Recebidas r LEFT JOIN Parcelas p ON p.Tipo_par = r.Tipo_Rec WHERE YEAR(r.Data_Rec) = @ano AND " +
                Vendas(CodigoEmpresaObraVenda, "r.Empresa_rec", "r.Obra_Rec", "r.NumVend_Rec", parametros) + TiposFora(strTiposParcelas, "r.Tipo_Rec", parametros) +
                " ORDER BY r.Empresa_rec, r.Obra_Rec, r.NumVend_Rec, r.Data_Rec";
            return Tabela(sql, parametros);
        }

        /// <summary>
        /// The open instalments overdue today of the sales' holders (the sale's own client only, when so asked) not in
        /// SPC already, by how overdue they are (N days or more; from N to M days), by the sale's largest delay and count
        /// of overdue instalments, of the holders and the works ('empresa|obra,…') listed, the cost instalments left out
        /// when so asked (a 0 or an empty list filters nothing).
        /// </summary>
        public string ConsultarParcelasTitularIncluirSPC(short intAtrasoNouMaisDias, short intAtrasoNaNDiasInicio, short intAtrasoNaNDiasFim, short intMaiorAtrasoNDias, short intQtdeParcelasAtrasadas, bool blnfiltrarPorTitularPrincipal, string strTitular, string strEmpObr, bool blnNaoBuscaCustas)
        {
            var parametros = new Dictionary<string, object> { ["@hoje"] = DateTime.Today, ["@titulares"] = strTitular ?? "", ["@empObr"] = strEmpObr ?? "",
                ["@atrasoMinimo"] = (int)intAtrasoNouMaisDias, ["@atrasoInicio"] = (int)intAtrasoNaNDiasInicio, ["@atrasoFim"] = (int)intAtrasoNaNDiasFim,
                ["@maiorAtraso"] = (int)intMaiorAtrasoNDias, ["@atrasadas"] = (int)intQtdeParcelasAtrasadas };
            string daVenda = "FROM ContasReceber a WHERE a.Empresa_prc = c.Empresa_prc AND a.Obra_Prc = c.Obra_Prc AND a.NumVend_prc = c.NumVend_prc AND a.Data_Prc < @hoje";
            string filtro = (intAtrasoNouMaisDias > 0 ? " AND DATEDIFF(day, c.Data_Prc, @hoje) >= @atrasoMinimo" : "") +
                (intAtrasoNaNDiasFim > 0 ? " AND DATEDIFF(day, c.Data_Prc, @hoje) BETWEEN @atrasoInicio AND @atrasoFim" : "") +
                (intMaiorAtrasoNDias > 0 ? $" AND (SELECT MAX(DATEDIFF(day, a.Data_Prc, @hoje)) {daVenda}) >= @maiorAtraso" : "") +
                (intQtdeParcelasAtrasadas > 0 ? $" AND (SELECT COUNT(*) {daVenda}) >= @atrasadas" : "") +
                (blnfiltrarPorTitularPrincipal ? " AND vc.Cliente_CVen = v.Cliente_Ven" : "") +
                (string.IsNullOrEmpty(strTitular) ? "" : " AND vc.Cliente_CVen IN (SELECT CAST(value AS INT) FROM STRING_SPLIT(@titulares, ','))") +
                (string.IsNullOrEmpty(strEmpObr) ? "" : " AND EXISTS (SELECT 1 FROM fn_ListEmpObr(@empObr, ',') eo WHERE eo.Empresa = c.Empresa_prc AND eo.Obra = c.Obra_Prc)") +
                (blnNaoBuscaCustas ? " AND c.NumCtp_prc IS NULL" : "");
            string sql = "SELECT c.Empresa_prc AS Empresa, c.Obra_Prc AS Obra, c.NumVend_prc AS NumVen, c.Tipo_Prc AS TipoPar, p.Descricao_par, c.NumParc_Prc AS numParc, " +
                "c.NumParcGer_Prc AS NumParcGer, c.Valor_Prc AS ValParc, c.Data_Prc AS DataVenc, DATEDIFF(day, c.Data_Prc, @hoje) AS DiasAtraso, " +
                "vc.Cliente_CVen AS CodPes, pe.Nome_pes AS NomeTitular, pe.Cpf_pes INTO {0} FROM ContasReceber c " +
                "INNER JOIN Vendas v ON v.Empresa_ven = c.Empresa_prc AND v.Obra_Ven = c.Obra_Prc AND v.Num_Ven = c.NumVend_prc " +
                "INNER JOIN VendaClientes vc ON vc.Empresa_cven = c.Empresa_prc AND vc.Obra_CVen = c.Obra_Prc AND vc.Num_CVen = c.NumVend_prc AND vc.Tipo_Cven = 0 " +
                "LEFT JOIN Pessoas pe ON pe.Cod_pes = vc.Cliente_CVen LEFT JOIN Parcelas p ON p.Tipo_par = c.Tipo_Prc " +
                "WHERE c.Data_Prc < @hoje AND NOT EXISTS (SELECT 1 FROM SPCSerasa s WHERE s.Empresa_spc = c.Empresa_prc AND s.Obra_spc = c.Obra_Prc AND s.NumVen_spc = c.NumVend_prc " +
                "AND s.TipoPar_spc = c.Tipo_Prc AND s.NumParc_spc = c.NumParc_Prc AND s.NumParcGer_spc = c.NumParcGer_Prc AND s.CodPes_spc = vc.Cliente_CVen AND s.Status_spc = 0)" + filtro +
                " ORDER BY c.Empresa_prc, c.Obra_Prc, c.NumVend_prc, c.Data_Prc";
            return Tabela(sql, parametros);
        }

        public double InserirDescontoParcelaAntecipacao(double dblValorParc, DateTime dtCalculo, DateTime dtVencimento, DateTime dtInicioJuros, byte bytTipoCalc, double dblPorcVlrDesc, bool blnHabitaSe, string strObra, short intEmpresa)
        {
            throw new NotImplementedException("InserirDescontoParcelaAntecipacao");
        }

        public bool PreencherDadosRelatorioCorFin(int lngEmpresa, string strObra, int lngVenda, ref byte bytTipoIndice, DateTime dtmDataCalculo, DateTime dtmDataDaVenda, string strDataFinanciamento, double dblValorPreFinanciamento, ref Recordset rsRel)
        {
            throw new NotImplementedException("PreencherDadosRelatorioCorFin");
        }

        public string GerarRemessaCobrancaWebServer(object vetChavesParcelas, DateTime dtmDataCalculo, bool blnAntecipado, bool blnComReajuste, bool blnBoletoExpirado, byte bytBoletoCarne, bool blnBolSacadoDet, bool blnCarneTresVias, bool blnNaoValidarDados, bool blnResiduo, bool blnUsarPadraoBolAvuldo, bool blnAgruparParcelas, bool blnAgruparVendas, string strLocalArquivos, byte bytPropostaVenda, double dblValorParcial, int padraoCobranca, bool excluirBoletosExistentes, bool reaproveitarBoleto, double valTaxaBoletoReaproveitado)
        {
            throw new NotImplementedException("GerarRemessaCobrancaWebServer");
        }

        /// <summary>
        /// Moves the slip's due date to the new one (the date as text, as the request carries it): "[True,]", or
        /// "[False,message]" when the company holds no such slip.
        /// </summary>
        public string AlterarDataVencimentoBoleto(string seuNumeroBoleto, int lngBanco, int lngEmpresa, string strNovaDataVencimento)
        {
            var parametros = new Dictionary<string, object> { ["@data"] = DateTime.Parse(strNovaDataVencimento, Cultura), ["@seuNumero"] = long.Parse(seuNumeroBoleto),
                ["@banco"] = lngBanco, ["@empresa"] = lngEmpresa };
            int alterados = Executar("UPDATE Boleto SET DataVenc_bol = @data WHERE SeuNum_Bol = @seuNumero AND Banco_Bol = @banco AND Empresa_bol = @empresa", parametros, c => c.ExecuteNonQuery());
            return alterados > 0 ? "[True,]" : $"[False,Boleto {seuNumeroBoleto} do banco {lngBanco} não encontrado na empresa {lngEmpresa}.]";
        }

        /// <summary>A value as the callers read it: numbers and dates as pt-BR text, an empty text for none.</summary>
        static string Texto(object valor) =>
            valor is DBNull || valor == null ? "" : valor is DateTime data ? data.ToString("dd/MM/yyyy") : Convert.ToString(valor, Cultura);

        /// <summary>Rows of sql, each its columns' values as text joined by "¬", joined by "!".</summary>
        static string Linhas(string sql, Dictionary<string, object> parametros)
        {
            return Executar(sql, parametros, c =>
            {
                var linhas = new List<string>();
                using (var leitor = c.ExecuteReader())
                    while (leitor.Read())
                        linhas.Add(string.Join("¬", Enumerable.Range(0, leitor.FieldCount).Select(i => Texto(leitor.GetValue(i)))));
                return string.Join("!", linhas);
            });
        }

        /// <summary>
        /// The sale's header: its main client (the trade name when asked and held), number, date, work, company, type,
        /// value and status, and the client's main address and home, mobile and work phones.
        /// </summary>
        public string PreencheVetRelCabecalho(string strEmpVenda, string strObra, string strNumVenda, bool blnNomeFantaisa)
        {
            string fone(int tipo) => $"(SELECT MIN(ISNULL(t.Ddd_tel, '') + t.Fone_tel) FROM PesTel t WHERE t.Pes_tel = v.Cliente_Ven AND t.Tipo_tel = {tipo})";
            string sql = "SELECT " + (blnNomeFantaisa ? "ISNULL(NULLIF(p.NomeFant_Pes, ''), p.Nome_pes)" : "p.Nome_pes") + ", v.Num_Ven, v.Data_Ven, v.Obra_Ven, v.Empresa_ven, " +
                "ISNULL(v.TipoVenda_Ven, 0), ISNULL(v.ValorTot_Ven, 0), v.Status_Ven, e.Endereco_pend, e.NumEnd_pend, e.Bairro_pend, e.Cidade_pend, e.UF_pend, e.CEP_pend, " +
                fone(0) + ", " + fone(2) + ", " + fone(1) + " FROM Vendas v LEFT JOIN Pessoas p ON p.Cod_pes = v.Cliente_Ven " +
                "LEFT JOIN PesEndereco e ON e.CodPes_pend = v.Cliente_Ven AND e.Tipo_pend = 0 WHERE v.Empresa_ven = @empresa AND v.Obra_Ven = @obra AND v.Num_Ven = @venda";
            return Linhas(sql, new Dictionary<string, object> { ["@empresa"] = int.Parse(strEmpVenda), ["@obra"] = strObra, ["@venda"] = int.Parse(strNumVenda) });
        }

        /// <summary>
        /// The sale's instalments for its statement: those paid (origin 1, with their payment date, what each part paid and
        /// the total) unless left out, and those to pay (origin 0) when asked, the types listed left out, each with its
        /// type's description and its company's name, in the order of their due dates.
        /// </summary>
        public string ConsultarParcelasRelDemonstrativo(int lngEmpresa, string strObra, int lngNumVenda, string strTiposParcela, bool blnMostrarAPagar, bool blnPrincJuros, bool blnDescPorAdiantamento, bool blnAntecipacao, bool blnOcultaPrefCustas, DateTime dtDataCalculo, bool blnDtDeposito, bool blnOcultarPago, bool desconsiderarParcelasVendaCarteira)
        {
            var parametros = new Dictionary<string, object> { ["@empresa"] = lngEmpresa, ["@obra"] = strObra, ["@venda"] = lngNumVenda };
            string juntar = "LEFT JOIN Parcelas p ON p.Tipo_par = {0}.Tipo_{1} LEFT JOIN Empresas e ON e.Codigo_emp = {0}.Empresa_{1} ";
            var partes = new List<string>();
            if (!blnOcultarPago)
                partes.Add("SELECT 0, r.Tipo_Rec, r.NumParc_Rec, ISNULL(r.TotParc_Rec, 0), r.DataVenci_Rec AS Vencimento, ISNULL(r.Valor_Rec, 0), r.Data_Rec, ISNULL(r.Valor_Rec, 0), " +
                    "ISNULL(r.VlJurosParc_Rec, 0), ISNULL(r.VlCorrecao_Rec, 0), ISNULL(r.VlMulta_Rec, 0), ISNULL(r.VlJuros_Rec, 0), ISNULL(r.VlAcres_Rec, 0), " +
                    "ISNULL(r.VlDesconto_Rec, 0), ISNULL(r.ValorResiduo_Rec, 0), r.IdxReaj_Rec, ISNULL(r.VlrDescAdiant_Rec, 0), ISNULL(r.VlCorrecaoAtr_Rec, 0), " +
                    "ISNULL(r.VlTaxaBol_Rec, 0), " + Pago + ", '', '', p.Descricao_par, ISNULL(r.TotParcGrupo_rec, 0), '', r.Empresa_rec, r.Obra_Rec, r.NumVend_Rec, 1, " +
                    "NULL, '', NULL, e.Desc_emp FROM Recebidas r " + string.Format(juntar, "r", "Rec") +
                    "WHERE r.Empresa_rec = @empresa AND r.Obra_Rec = @obra AND r.NumVend_Rec = @venda" + TiposFora(strTiposParcela, "r.Tipo_Rec", parametros));
            if (blnMostrarAPagar)
                partes.Add("SELECT 0, c.Tipo_Prc, c.NumParc_Prc, ISNULL(c.TotParc_Prc, 0), c.Data_Prc AS Vencimento, ISNULL(c.Valor_Prc, 0), NULL, ISNULL(c.Valor_Prc, 0), 0, 0, 0, 0, 0, 0, " +
                    "ISNULL(c.ValorResiduo_Prc, 0), c.IdxReaj_Prc, 0, 0, 0, 0, '', '', p.Descricao_par, ISNULL(c.TotParcGrupo_prc, 0), '', c.Empresa_prc, c.Obra_Prc, c.NumVend_prc, 0, " +
                    "c.DataPror_Prc, '', NULL, e.Desc_emp FROM ContasReceber c " + string.Format(juntar, "c", "Prc") +
                    "WHERE c.Empresa_prc = @empresa AND c.Obra_Prc = @obra AND c.NumVend_prc = @venda" + TiposFora(strTiposParcela, "c.Tipo_Prc", parametros));
            return partes.Count == 0 ? "" : Linhas(string.Join(" UNION ALL ", partes) + " ORDER BY Vencimento", parametros);
        }
    }

    /// <summary>
    /// The component's instalment calculation, bound late: none of its members stands here yet, so a request for one
    /// answers that the member is missing.
    /// </summary>
    public class CalculoVendasComponente
    {
    }
}
