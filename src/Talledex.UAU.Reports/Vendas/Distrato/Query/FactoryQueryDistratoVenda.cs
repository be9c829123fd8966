/*
 * Builds the parameterized SQL text for one section of a sale cancellation report, chosen by an
 * EnTipoConsulta value. The constructor stores the connection and the section, turns the five key
 * values into named parameter objects through the connection, and then dispatches to one private
 * builder. That builder assembles its statement line by line in a StringBuilder and stores the
 * text in SqlDistratoVenda. The class never executes anything itself: SqlDistratoVenda and
 * Parameters are meant to be read together, because the @ names in the text are only resolved by
 * the matching entries in the list. Each instance holds exactly one query, so another section
 * needs a new instance.
 */
using System.Collections.Generic;
using System.Text;
using Talledex.UAU.Reports.Core.Contracts;

using Talledex.UAU.Reports.Vendas.Distrato.Enum;
using static Talledex.UAU.Reports.Vendas.Distrato.Enum.EnumeradoresGerais;

namespace Talledex.UAU.Reports.Vendas.Distrato.Query
{
    /// <summary>
    /// Only code in the same assembly can construct it, because the constructor is internal. After
    /// construction the class itself never reassigns SqlDistratoVenda or Parameters, though their
    /// internal setters let other code in the assembly do so.
    /// </summary>
    public class FactoryQueryDistratoVenda
    {
        #region "Atributos da classe"

        /// <summary>
        /// Fixed at construction; it decides which single query this instance holds.
        /// </summary>
        private EnTipoConsulta tipoConsulta;

        #endregion

        #region "Propriedades"

        /// <summary>
        /// Holds the SQL chosen by tipoConsulta. It is set once by the constructor and is null for
        /// an unhandled section.
        /// </summary>
        internal string SqlDistratoVenda { get; set; }
        internal List<IUAUReportsParameter> Parameters { get; set; }
        /// <summary>
        /// Read only in the constructor, to create the parameter objects through SQLAddParameter.
        /// None of the query builders touch it.
        /// </summary>
        private IUAUReportsConnection Connection;
        #endregion

        #region "Construtor"

        /// <summary>
        /// Every section query is built here, so the constructor always registers all five
        /// parameters. Queries that do not reference some of them still receive them.
        /// </summary>
        internal FactoryQueryDistratoVenda(
            IUAUReportsConnection connection,
            EnTipoConsulta ptipoConsulta,
            int empresa,
            string obra,
            int numVenda,
            int numVdd,
            int numVhist
        )
        {
            // Connection must be set before the parameters are built, because SQLAddParameter is
            // called on it.
            this.Connection = connection;
            // The switch in RetornaConsulta reads this field, not the constructor argument. The
            // assignment therefore has to happen before RetornaConsulta is called at the end of
            // the constructor.
            this.tipoConsulta = ptipoConsulta;

            // The parameter names must match the @ placeholders in the SQL text exactly. Renaming
            // one here requires the same change in every query that uses it.
            this.Parameters = new List<IUAUReportsParameter>();
            // Each call passes the placeholder name, an explicit .NET type and the value. For
            // example, empresa = 1 yields an @empresa parameter of type int holding 1.
            this.Parameters.Add(Connection.SQLAddParameter("@empresa", typeof(int), empresa));
            // This is the only string-typed key. Every query compares it with its own obra column,
            // such as Obra_vdi, Obra_vdp or Obra_vdd.
            this.Parameters.Add(Connection.SQLAddParameter("@obra", typeof(string), obra));
            // Every query compares this value with the sale number column of its main table
            // (NumVend_vdi, NumVend_vdp, NumVend_vdd and so on).
            this.Parameters.Add(Connection.SQLAddParameter("@numVenda", typeof(int), numVenda));
            // Detail tables compare it with their NumVdd_* column, while queries on VendaDistrato
            // compare it with Num_vdd. Both refer to the same cancellation record number.
            this.Parameters.Add(Connection.SQLAddParameter("@numVdd", typeof(int), numVdd));
            // Every query except Produtos filters on this value.
            this.Parameters.Add(Connection.SQLAddParameter("@numVhist", typeof(int), numVhist));

            // Runs last so the selected query can rely on tipoConsulta and the parameter list
            // already being in place.
            RetornaConsulta();
        }

        #endregion

        #region "Métodos"

        /// <summary>
        /// Retorna a consulta correspondente ao tipo de consulta enviado pelo usuário.
        /// </summary>
        private void RetornaConsulta()
        {
            // Sections outside EnTipoConsulta fall to default, leaving SqlDistratoVenda unset
            // (null) while Parameters is still filled.
            switch (tipoConsulta)
            {
                // The enum numbers its members from 0, so an EnTipoConsulta cast from the integer
                // 0 lands here and 7 reaches Configuracao. Each case calls exactly one builder,
                // which sets SqlDistratoVenda once.
                case EnTipoConsulta.Produtos:
                    Produtos();
                    break;
                // The builder for this case returns one aggregate row with no identifying columns.
                // Its result cannot be joined back to the instalment rows.
                case EnTipoConsulta.ValoresParcela:
                    ValoresParcela();
                    break;
                case EnTipoConsulta.Descontos:
                    Descontos();
                    break;
                case EnTipoConsulta.Custas:
                    Custas();
                    break;
                // This case yields one row per payment instalment of the cancellation, ordered by
                // instalment number.
                case EnTipoConsulta.ParcPagto:
                    ParcPagto();
                    break;
                // This case yields the header data of the sale and of the cancellation record, one
                // row per grouping key.
                case EnTipoConsulta.DadosVenda:
                    DadosVenda();
                    break;
                case EnTipoConsulta.PlanoIdx:
                    PlanoIdx();
                    break;
                // This case returns the settings flags stored on the VendaDistrato record itself.
                case EnTipoConsulta.Configuracao:
                    Configuracao();
                    break;
                // This is reached only by integers outside 0..7 cast to EnTipoConsulta, for
                // example (EnTipoConsulta)8.
                default:
                    break;
            }
        }


        /// <summary>
        /// Consulta SQL da aba produtos
        /// </summary>
        private void Produtos()
        {
            // This filter uses sale and cancellation number only. @numVhist is still passed in
            // Parameters but is not referenced by this query.
            StringBuilder sqlDistratoVenda = new StringBuilder()
                .AppendLine("SELECT NumProd_vdi AS 'codigoProduto', ValCorrigido_vdi AS 'valorProduto', ValMinimo_vdi AS 'valorPrecoMinimo', Descricao_psc AS 'descricaoProduto', Identificador_unid AS 'identificadorUnidade'")
                .AppendLine("FROM VendaDistratoItens")
                .AppendLine("INNER JOIN PrdSrv")
                .AppendLine("  ON PrdSrv.NumProd_psc = NumProd_vdi")
                .AppendLine("LEFT JOIN UnidadePer")
                .AppendLine("   ON VendaDistratoItens.Empresa_vdi    = UnidadePer.Empresa_unid")
                .AppendLine("   AND VendaDistratoItens.Obra_vdi      = UnidadePer.Obra_unid")
                .AppendLine("   AND VendaDistratoItens.NumProd_vdi   = UnidadePer.Prod_unid")
                .AppendLine("   AND VendaDistratoItens.CodPerson_vdi = UnidadePer.NumPer_unid")
                .AppendLine("WHERE Empresa_vdi = @empresa")
                .AppendLine("  AND Obra_vdi    = @obra")
                .AppendLine("  AND NumVend_vdi = @numVenda")
                .AppendLine("  AND NumVdd_vdi  = @numVdd");

            // The INNER JOIN to PrdSrv drops any cancellation item whose product number has no
            // PrdSrv row. The LEFT JOIN to UnidadePer keeps an item that has no matching unit, and
            // its identificadorUnidade is then NULL. AppendLine puts a line break after each
            // fragment. Those breaks are the only separators between fragments such as the table
            // name and the following JOIN keyword, so switching to Append would merge tokens.
            this.SqlDistratoVenda = sqlDistratoVenda.ToString();
        }

        /// <summary>
        /// Consulta SQL da aba valores parcela
        /// </summary>
        private void ValoresParcela()
        {
            // The aggregates have no GROUP BY, so this always returns exactly one row. When no
            // instalment row matches the filter, every SUM and MIN comes back NULL rather than 0.
            StringBuilder sqlDistratoVenda = new StringBuilder()
                .AppendLine("SELECT")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 0 THEN ValRec_vdp ELSE 0 END) AS PRINCIPAL,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 0 THEN ValRecCorrig_vdp ELSE 0 END) AS PRINCIPALCOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 0 THEN StatusDev_vdp ELSE 0 END * (-1)) AS PRINCIPALSTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 1 THEN ValRec_vdp ELSE 0 END) AS JUROSPARCELA,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 1 THEN ValRecCorrig_vdp ELSE 0 END) AS JUROSPARCELACOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 1 THEN StatusDev_vdp ELSE 0 END * (-1)) AS JUROSPARCELASTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 2 THEN ValRec_vdp ELSE 0 END) AS CORRECAO,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 2 THEN ValRecCorrig_vdp ELSE 0 END) AS CORRECAOCOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 2 THEN StatusDev_vdp ELSE 0 END * (-1)) AS CORRECAOSTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 3 THEN ValRec_vdp ELSE 0 END) AS ACRESCIMO,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 3 THEN ValRecCorrig_vdp ELSE 0 END) AS ACRESCIMOCOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 3 THEN StatusDev_vdp ELSE 0 END * (-1)) AS ACRESCIMOSTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 4 THEN ValRec_vdp ELSE 0 END) AS DESCONTO,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 4 THEN ValRecCorrig_vdp ELSE 0 END) AS DESCONTOCOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 4 THEN StatusDev_vdp ELSE 0 END * (-1)) AS DESCONTOSTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 5 THEN ValRec_vdp ELSE 0 END) AS MULTA,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 5 THEN ValRecCorrig_vdp ELSE 0 END) AS MULTACOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 5 THEN StatusDev_vdp ELSE 0 END * (-1)) AS MULTASTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 6 THEN ValRec_vdp ELSE 0 END) AS JUROSATRASO,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 6 THEN ValRecCorrig_vdp ELSE 0 END) AS JUROSATRASOCOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 6 THEN StatusDev_vdp ELSE 0 END * (-1)) AS JUROSATRASOSTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 7 THEN ValRec_vdp ELSE 0 END) AS CORRECAOATRASO,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 7 THEN ValRecCorrig_vdp ELSE 0 END) AS CORRECAOATRASOCOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 7 THEN StatusDev_vdp ELSE 0 END * (-1)) AS CORRECAOATRASOSTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 8 THEN ValRec_vdp ELSE 0 END) AS TAXABOLETO,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 8 THEN ValRecCorrig_vdp ELSE 0 END) AS TAXABOLETOCOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 8 THEN StatusDev_vdp ELSE 0 END * (-1)) AS TAXABOLETOSTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 9 THEN ValRec_vdp ELSE 0 END) AS DESCONTOCUSTA,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 9 THEN ValRecCorrig_vdp ELSE 0 END) AS DESCONTOCUSTACOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 9 THEN StatusDev_vdp ELSE 0 END * (-1)) AS DESCONTOCUSTASTATUS,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 10 THEN ValRec_vdp ELSE 0 END) AS DESCONTOIMPOSTO,")
                .AppendLine("    SUM(CASE NumTipoVal_vdp WHEN 10 THEN ValRecCorrig_vdp ELSE 0 END) AS DESCONTOIMPOSTOCOR,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 10 THEN StatusDev_vdp ELSE 0 END * (-1)) AS DESCONTOIMPOSTOSTATUS")
                .AppendLine("FROM VendaDistratoParc")
                .AppendLine("WHERE  Empresa_vdp  = @empresa")
                .AppendLine("   AND Obra_vdp     = @obra")
                .AppendLine("   AND NumVend_vdp  = @numVenda")
                .AppendLine("   AND NumVdd_vdp   = @numVdd")
                .AppendLine("   AND NumVhist_vdp = @numVhist");

            // Each type code from 0 to 10 feeds one triple of columns: the received value, the
            // corrected value and a status. Rows with any other type code add only zeros. A status
            // column is the MIN of StatusDev_vdp times -1, and rows of other types contribute 0 to
            // it. Trace: type 0 rows with StatusDev 1 and 0, plus one type 5 row, give the values
            // -1, 0 and 0, so PRINCIPALSTATUS is -1. If every type 0 row had status 0, it would be
            // 0.
            this.SqlDistratoVenda = sqlDistratoVenda.ToString();
        }

        /// <summary>
        /// Consulta SQL da aba Descontos
        /// </summary>
        private void Descontos()
        {
            // Rows come out in Num_vdc order, which is the order the report shows the discounts.
            StringBuilder sqlDistratoVenda = new StringBuilder()
                .AppendLine("SELECT PorcDesc_vdc AS 'porcentagemDesconto', TipoDesc_vdc AS 'tipoDesconto', ValBase_vdc AS 'valorBase', Descr_vdc AS 'descricao',")
                .AppendLine("Tipo_vdc AS 'tipo', Coeficiente_vdc AS 'coeficiente', TipoPar_vdc AS 'tipoParcela'")
                .AppendLine("FROM VendaDistratoDesconto")
                .AppendLine("WHERE Empresa_vdc   = @empresa")
                .AppendLine("   AND Obra_vdc     = @obra")
                .AppendLine("   AND NumVend_vdc  = @numVenda")
                .AppendLine("   AND NumVdd_vdc   = @numVdd")
                .AppendLine("   AND NumVhist_vdc = @numVhist")
                .AppendLine("ORDER BY Num_vdc");

            // When the cancellation has no discounts, the result is empty rather than a row of
            // zeros. Num_vdc sets the order but is not among the returned columns.
            this.SqlDistratoVenda = sqlDistratoVenda.ToString();
        }

        /// <summary>
        /// Consulta SQL da Aba Custas
        /// </summary>
        private void Custas()
        {
            // Only fees with StatusDev_vdcs = 1 are listed, and only when no other cancellation
            // record of the same sale, instalment, type and history also holds that fee with
            // status 1. A fee claimed by two cancellation records therefore appears in neither
            // report.
            StringBuilder sqlDistratoVenda = new StringBuilder()
                .AppendLine("SELECT VendaDistratoCustaSeg.StatusDev_vdcs AS 'status', VendaDistratoCustaSeg.Tipo_vdcs AS 'tipo',")
                .AppendLine("   Parcelas.Descricao_par AS 'descricao',")
                .AppendLine("   COALESCE(CustasTipo.Descr_Ctp, 'Parcela de Seguro') AS descricaoCusta,")
                .AppendLine("   VendaDistratoCustaSeg.NumParc_vdcs AS 'numeroParcela',")
                .AppendLine("   VendaDistratoCustaSeg.NumParcGer_vdcs AS 'numeroParcelaGeral',")
                .AppendLine("   VendaDistratoCustaSeg.ValCorrig_vdcs AS 'valorCorrigido'")
                .AppendLine("FROM VendaDistratoCustaSeg")
                .AppendLine("INNER JOIN ContasReceberHist")
                .AppendLine("   ON  VendaDistratoCustaSeg.Empresa_vdcs    = ContasReceberHist.Empresa_prc")
                .AppendLine("   AND VendaDistratoCustaSeg.Obra_vdcs       = ContasReceberHist.Obra_Prc")
                .AppendLine("   AND VendaDistratoCustaSeg.NumVend_vdcs    = ContasReceberHist.NumVend_prc")
                .AppendLine("   AND VendaDistratoCustaSeg.NumParc_vdcs    = ContasReceberHist.NumParc_Prc")
                .AppendLine("   AND VendaDistratoCustaSeg.NumParcGer_vdcs = ContasReceberHist.NumParcGer_Prc")
                .AppendLine("   AND VendaDistratoCustaSeg.Tipo_vdcs       = ContasReceberHist.Tipo_Prc")
                .AppendLine("   AND VendaDistratoCustaSeg.NumVhist_vdcs   = ContasReceberHist.NumVhist_prc")
                .AppendLine("INNER JOIN Parcelas")
                .AppendLine("   ON Parcelas.Tipo_par = VendaDistratoCustaSeg.Tipo_vdcs")
                .AppendLine("LEFT JOIN CustasTipo")
                .AppendLine("   ON CustasTipo.Num_Ctp = ContasReceberHist.NumCtp_prc")
                .AppendLine("WHERE  VendaDistratoCustaSeg.Empresa_vdcs   = @empresa")
                .AppendLine("   AND VendaDistratoCustaSeg.Obra_vdcs      = @obra")
                .AppendLine("   AND VendaDistratoCustaSeg.NumVend_vdcs   = @numVenda")
                .AppendLine("   AND VendaDistratoCustaSeg.NumVdd_vdcs    = @numVdd")
                .AppendLine("   AND VendaDistratoCustaSeg.NumVhist_vdcs  = @numVhist")
                .AppendLine("   AND VendaDistratoCustaSeg.StatusDev_vdcs = 1")
                .AppendLine("   AND NOT EXISTS (")
                .AppendLine("                    SELECT 1")
                .AppendLine("                    FROM VendaDistratoCustaSeg v")
                .AppendLine("                    WHERE v.Empresa_vdcs    = VendaDistratoCustaSeg.Empresa_vdcs")
                .AppendLine("                      AND v.Obra_vdcs       = VendaDistratoCustaSeg.Obra_vdcs")
                .AppendLine("                      AND v.NumVend_vdcs    = VendaDistratoCustaSeg.NumVend_vdcs")
                .AppendLine("                      AND v.NumParc_vdcs    = VendaDistratoCustaSeg.NumParc_vdcs")
                .AppendLine("                      AND v.NumParcGer_vdcs = VendaDistratoCustaSeg.NumParcGer_vdcs")
                .AppendLine("                      AND v.Tipo_vdcs       = VendaDistratoCustaSeg.Tipo_vdcs")
                .AppendLine("                      AND v.NumVhist_vdcs   = VendaDistratoCustaSeg.NumVhist_vdcs")
                .AppendLine("                      AND v.NumVdd_vdcs    <> VendaDistratoCustaSeg.NumVdd_vdcs")
                .AppendLine("                      AND v.StatusDev_vdcs = 1)")
                .AppendLine("ORDER BY Tipo_vdcs;");

            // ContasReceberHist is matched on all seven instalment keys, so a fee with no
            // receivable history row is dropped. Parcelas is joined on Tipo_par alone, so each fee
            // row repeats once per Parcelas row sharing that type. When the history row's
            // NumCtp_prc finds no CustasTipo row, the LEFT JOIN leaves Descr_Ctp NULL and COALESCE
            // substitutes the fixed text 'Parcela de Seguro'. The statement text ends with a
            // semicolon, unlike the Produtos and ValoresParcela queries.
            this.SqlDistratoVenda = sqlDistratoVenda.ToString();
        }

        /// <summary>
        /// Consulta SQL da aba Parcelas Pagamento
        /// </summary>
        private void ParcPagto()
        {
            // The join to VendaDistrato adds the header's FrequenciaDia_vdd to each payment row. A
            // payment row without its header record is dropped.
            StringBuilder sqlDistratoVenda = new StringBuilder()
                .AppendLine("SELECT Num_vdpp AS 'numero', DataVenc_vdpp AS 'dataPagto', ValParc_vdpp AS 'valorParcela', FrequenciaDia_vdd AS 'frequenciaDia'")
                .AppendLine("FROM VendaDistratoParcPgto")
                .AppendLine("INNER JOIN VendaDistrato")
                .AppendLine("  ON  VendaDistrato.Empresa_vdd  = VendaDistratoParcPgto.Empresa_vdpp ")
                .AppendLine("  AND VendaDistrato.Obra_vdd     = VendaDistratoParcPgto.Obra_vdpp")
                .AppendLine("  AND VendaDistrato.NumVend_vdd  = VendaDistratoParcPgto.NumVend_vdpp")
                .AppendLine("  AND VendaDistrato.NumVhist_vdd = VendaDistratoParcPgto.NumVhist_vdpp")
                .AppendLine("  AND VendaDistrato.Num_vdd      = VendaDistratoParcPgto.NumVdd_vdpp")
                .AppendLine("WHERE  VendaDistratoParcPgto.Empresa_vdpp  = @empresa")
                .AppendLine("   AND VendaDistratoParcPgto.Obra_vdpp     = @obra")
                .AppendLine("   AND VendaDistratoParcPgto.NumVend_vdpp  = @numVenda")
                .AppendLine("   AND VendaDistratoParcPgto.NumVhist_vdpp = @numVhist")
                .AppendLine("   AND VendaDistratoParcPgto.NumVdd_vdpp   = @numVdd")
                .AppendLine("ORDER BY VendaDistratoParcPgto.Num_vdpp;");

            // The join uses the same five keys as the WHERE clause, so every returned row pairs
            // with the same single cancellation header. frequenciaDia therefore repeats the same
            // value on each row. If the header record is missing, the query returns no payments at
            // all.
            this.SqlDistratoVenda = sqlDistratoVenda.ToString();
        }

        /// <summary>
        /// Consulta SQL da aba Dados venda
        /// </summary>
        private void DadosVenda()
        {
            // Vendas and VendasRecebidas are stacked with UNION ALL. A sale present in both tables
            // yields two joined rows, which the GROUP BY and MAX aggregates fold back into one.
            StringBuilder sqlDistratoVenda = new StringBuilder()
                .AppendLine("SELECT")
                .AppendLine("    TipoMnt_vhist AS 'tipoMnt',")
                .AppendLine("    cod_obr AS 'codObra',")
                .AppendLine("    descr_obr AS 'descricaoObra',")
                .AppendLine("    cod_pes AS 'codCliente',")
                .AppendLine("    nome_pes AS 'nomeCliente',")
                .AppendLine("    NumVend_vdd AS 'numVenda',")
                .AppendLine("    TipoAditivo_vdd AS 'distratoAditivo',")
                .AppendLine("    MAX(DataCalculo_vdd) AS 'dataCalculo',")
                .AppendLine("    MAX(ValTotDistrato_vdd) AS 'valorDistrato',")
                .AppendLine("    MAX(DataCessao_vhist) AS 'dataCessao',")
                .AppendLine("    MAX(ValCessao_vdd) AS 'valorCessao',")
                .AppendLine("    MAX(DataVen_vhist) AS 'dataVenda',")
                .AppendLine("    MAX(StatusAprov_vdd) AS 'statusAprovacao',")
                .AppendLine("    MAX(StatusVen_vhist) AS 'statusVenda',")
                .AppendLine("    MAX(TipoDistrato_vdd) AS 'tipoDistrato',")
                .AppendLine("  (SELECT MAX(ValTotDistrato_vdd)")
                .AppendLine("   FROM VendaDistrato AS DistratoAnterior ")
                .AppendLine("   WHERE  DistratoAnterior.Empresa_vdd      = VendaDistrato.Empresa_vdd")
                .AppendLine("      AND DistratoAnterior.Obra_vdd         = VendaDistrato.Obra_vdd")
                .AppendLine("      AND DistratoAnterior.NumVend_vdd      = VendaDistrato.NumVend_vdd")
                .AppendLine("      AND DistratoAnterior.TipoDistrato_vdd = 0) AS 'valorDistratoAnterior'")
                .AppendLine("FROM VendaDistrato")
                .AppendLine("INNER JOIN VendaHist")
                .AppendLine("   ON Empresa_vhist  = Empresa_vdd")
                .AppendLine("   AND Obra_vhist    = Obra_vdd")
                .AppendLine("   AND NumVend_vhist = NumVend_vdd")
                .AppendLine("   AND Num_Vhist     = NumVhist_vdd")
                .AppendLine("INNER JOIN (")
                .AppendLine("               SELECT Empresa_ven, Obra_Ven, Num_Ven")
                .AppendLine("               FROM Vendas")
                .AppendLine("               UNION ALL")
                .AppendLine("               SELECT Empresa_vrec, Obra_VRec, Num_VRec")
                .AppendLine("               FROM VendasRecebidas")
                .AppendLine(") AS UnionVendas")
                .AppendLine("   ON  UnionVendas.Empresa_ven = Empresa_vhist")
                .AppendLine("   AND UnionVendas.Obra_Ven    = Obra_vhist")
                .AppendLine("   AND UnionVendas.Num_Ven     = NumVend_vhist")
                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("    ON cod_pes = Cliente_vhist")
                .AppendLine("INNER JOIN Obras")
                .AppendLine("    ON  Empresa_vdd = Empresa_obr")
                .AppendLine("    AND Obra_vdd    = cod_obr")
                .AppendLine("WHERE Empresa_vdd    = @empresa")
                .AppendLine("    AND Obra_vdd     = @obra")
                .AppendLine("    AND NumVend_vdd  = @numVenda")
                .AppendLine("    AND Num_vdd      = @numVdd")
                .AppendLine("    AND NumVhist_vdd = @numVhist")
                .AppendLine("GROUP BY TipoMnt_vhist, cod_obr, descr_obr, cod_pes, nome_pes, NumVend_vdd, TipoAditivo_vdd, Empresa_vdd, Obra_vdd");

            // valorDistratoAnterior is a correlated subquery that ignores @numVdd and @numVhist.
            // It takes the highest ValTotDistrato_vdd among every cancellation record of the sale
            // with TipoDistrato_vdd = 0, and that may include the current record. Example: record
            // A has type 0 and value 1000, and record B has type 1 and value 1500. Both then show
            // 1000, and the column is NULL when no type 0 record exists. Empresa_vdd and Obra_vdd
            // appear in the GROUP BY because that subquery references them. A missing Pessoas or
            // Obras row removes the sale from the result entirely.
            this.SqlDistratoVenda = sqlDistratoVenda.ToString();
        }

        /// <summary>
        /// Consulta SQL da aba Plano Indexador
        /// </summary>
        private void PlanoIdx()
        {
            // The LEFT JOINs keep one row for the cancellation record even when the sale has no
            // index plan; the plan and index columns are then NULL. The plan is matched by sale
            // only, not by history or cancellation number, so every plan row of the sale is
            // returned.
            StringBuilder sqlDistratoVenda = new StringBuilder()
                .AppendLine("SELECT Data_pidx AS 'dataPlano', IdxReaj_pidx AS 'indicePlano', GrupoIdx_pidx AS 'grupoPlano', Tipo_idx AS 'tipoIndicePlano',")
                .AppendLine("   Descr_idx AS 'descricaoIndicePlano', CorrigirProd_vdd AS 'corrigirProduto', ComPlanoIdxProd_vdd AS 'comPlanoIdxProduto',")
                .AppendLine("   GrupoIdxProd_vdd AS 'grupoIdxProduto', CodIdxProd_vdd AS 'codigoIdxProduto',")
                .AppendLine("   CodIdxProd_vdd + ' - ' + (SELECT Descr_idx FROM Indices WHERE Cod_idx = CodIdxProd_vdd) AS 'descricaoIndiceProd',")
                .AppendLine("   CorrigirParc_vdd AS 'corrigirParcela', ComPlanoIdxParc_vdd AS 'comPlanoIdxParcela', CodIdxParc_vdd AS 'codigoIdxParcela',")
                .AppendLine("   CodIdxParc_vdd + ' - ' + (SELECT Descr_idx FROM Indices WHERE Cod_idx = CodIdxParc_vdd) AS 'descricaoIndiceParc'")
                .AppendLine("FROM VendaDistrato")
                .AppendLine("LEFT JOIN PlanoIndexador")
                .AppendLine("   ON Empresa_vdd  = Empresa_pidx")
                .AppendLine("   AND Obra_vdd    = ObraVen_pidx")
                .AppendLine("   AND NumVend_vdd = NumVen_pidx")
                .AppendLine("LEFT JOIN Indices")
                .AppendLine("   ON PlanoIndexador.IdxReaj_pidx = Indices.Cod_idx")
                .AppendLine("WHERE Empresa_vdd   = @empresa")
                .AppendLine("   AND Obra_vdd     = @obra")
                .AppendLine("   AND NumVend_vdd  = @numVenda")
                .AppendLine("   AND Num_vdd      = @numVdd")
                .AppendLine("   AND NumVhist_vdd = @numVhist")
                .AppendLine("ORDER BY GrupoIdx_pidx, Data_pidx");

            // The two description columns glue the index code, the text ' - ' and a scalar
            // subquery on Indices. The subquery must return at most one row per Cod_idx, or the
            // statement fails at run time. When the code is NULL or has no Indices row, the
            // subquery yields NULL and so does the whole concatenation under the usual SQL Server
            // setting. For example, code X with description Y gives 'X - Y'. The ORDER BY fields
            // come from PlanoIndexador, so they are NULL on the single row kept for a sale without
            // a plan.
            this.SqlDistratoVenda = sqlDistratoVenda.ToString();
        }

        /// <summary>
        /// Consulta SQL da aba Configuração
        /// </summary>
        private void Configuracao()
        {
            // The last two columns read the same GerarProcPgto_vdd field under two names, so they
            // always carry equal values.
            StringBuilder sqlDistratoVenda = new StringBuilder()
                .AppendLine("SELECT")
                .AppendLine("    DevPorcMin_vdd AS 'devolverPorcentagemMinima',")
                .AppendLine("    PorcMinRec_vdd AS 'porcentagemMinima',")
                .AppendLine("    AbaterCustaSeg_vdd AS 'abaterCustaSeg',")
                .AppendLine("    AbaterDesc_vdd AS 'abaterDesconto',")
                .AppendLine("    CorrigirCustaSeg_vdd AS 'corrigirCustaSeg',")
                .AppendLine("    GerarProcPgto_vdd AS 'gerarProcessoPgto',")
                .AppendLine("    GerarProcPgto_vdd AS 'gerarParcelaPgto'")
                .AppendLine("FROM VendaDistrato")
                .AppendLine("WHERE Empresa_vdd   = @empresa")
                .AppendLine("   AND Obra_vdd     = @obra")
                .AppendLine("   AND NumVend_vdd  = @numVenda")
                .AppendLine("   AND Num_vdd      = @numVdd")
                .AppendLine("   AND NumVhist_vdd = @numVhist");

            // The result holds one row per VendaDistrato record matching the five keys. When none
            // matches, there are zero rows, and the query supplies no default flag values.
            this.SqlDistratoVenda = sqlDistratoVenda.ToString();
        }

        #endregion


    }
}
