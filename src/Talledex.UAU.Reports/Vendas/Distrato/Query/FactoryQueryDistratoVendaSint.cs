/*
 * Builds the SQL text and parameter list for the summary cancelled-sale report, picking one query
 * by the EnTipoConsultaSint value given to the constructor. The constructor stores the connection
 * and query type, creates the five key parameters through the connection, then calls
 * RetornaConsulta, which runs at most one builder. That builder writes SqlDistratoVendaSint, which
 * pairs with Parameters. Callers read both internal properties once construction has returned.
 * Every query filters on the same five keys (empresa, obra, numVenda, numVdd, numVhist), against
 * either VendaDistrato or VendaDistratoParc.
 */
using System.Collections.Generic;
using System.Text;
using Talledex.UAU.Reports.Core.Contracts;
using static Talledex.UAU.Reports.Vendas.Distrato.Enum.EnumeradoresGerais;

namespace Talledex.UAU.Reports.Vendas.Distrato.Query
{
    /// <summary>
    /// Builds the SQL for the summary cancelled-sale report. The parameter set is the same as in
    /// the detailed version.
    /// </summary>
    public class FactoryQueryDistratoVendaSint
    {
        /// <summary>
        /// Used only inside the constructor, to create the parameter objects. No query is run
        /// through it in this class.
        /// </summary>
        IUAUReportsConnection Connection;
        /// <summary>
        /// Holds the text with @ placeholders whose names match the entries in Parameters. It is
        /// written at most once, by whichever builder RetornaConsulta picks.
        /// </summary>
        internal string SqlDistratoVendaSint { get; set; }
        internal List<IUAUReportsParameter> Parameters { get; set; }
        /// <summary>
        /// Set once in the constructor and read only by RetornaConsulta, so the choice of query is
        /// fixed for the object's lifetime.
        /// </summary>
        private EnTipoConsultaSint tipoConsultaSint;

        public FactoryQueryDistratoVendaSint(IUAUReportsConnection connection, EnTipoConsultaSint ptipoConsultaSint, int empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            Connection = connection;
            tipoConsultaSint = ptipoConsultaSint;
            // Each instance gets its own list, so two factories never share parameter objects.
            Parameters = new List<IUAUReportsParameter>();

            Parameters.Add(Connection.SQLAddParameter("@empresa", typeof(int), empresa));
            // @obra is the only text key. The other four are passed as int, and the types given
            // here must match the column types in the WHERE clauses.
            Parameters.Add(Connection.SQLAddParameter("@obra", typeof(string), obra));
            Parameters.Add(Connection.SQLAddParameter("@numVenda", typeof(int), numVenda));
            Parameters.Add(Connection.SQLAddParameter("@numVdd", typeof(int), numVdd));
            Parameters.Add(Connection.SQLAddParameter("@numVhist", typeof(int), numVhist));

            // DataCalcDistrato and any unknown type build no SQL, so SqlDistratoVendaSint stays
            // null for them.
            RetornaConsulta();
        }

        /// <summary>
        /// Maps the query type to a builder. Each case calls at most one builder, so
        /// SqlDistratoVendaSint ends up with a single query or none.
        /// </summary>
        private void RetornaConsulta()
        {
            switch (tipoConsultaSint)
            {
                case EnTipoConsultaSint.DataCalcDistrato:
                    break;
                case EnTipoConsultaSint.DadosCorrecao:
                    DadosCorrecao();
                    break;
                case EnTipoConsultaSint.DadosCabecalho:
                    DadosCabecalho();
                    break;
                case EnTipoConsultaSint.StatusParcelas:
                    StatusParcelas();
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Unlike the detailed query this has no TOP 1 and no Recebidas join. It can return several
        /// rows only when the UNION ALL matches the sale in both tables.
        /// </summary>
        private void DadosCorrecao()
        {
            // VendaHist is joined on NumVhist_vdd, so the settings come from the history entry
            // recorded in the cancellation, not from the sale's latest history. UnionVendas adds
            // no columns. It only drops cancellations whose sale is in neither Vendas nor
            // VendasRecebidas.
            var sql = new StringBuilder()
                .AppendLine("SELECT ReajusteAnual_vhist As 'reajusteAnual', GerarResiduo_vhist As 'gerarResiduo', PlanoIndexador_vhist As 'temPlanoIdx',")
                .AppendLine("ZerarCorrecaoNegativa_vhist As 'zerarCorNegativa', RetroagirIdx_vhist As 'retroacaoIdx',")
                .AppendLine("PeriodoMesReajuste_vhist As 'periodoReajuste', CorrecaoProRata_vhist As 'corProRata',")
                .AppendLine("CorrecaoCrescente_vhist As 'corCrescente', Multa_vhist As 'multaVenda', Juros_vhist As 'jurosAtrVenda'")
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
                .AppendLine("   ON UnionVendas.Empresa_ven = Empresa_vhist")
                .AppendLine("   AND UnionVendas.Obra_Ven   = Obra_vhist")
                .AppendLine("   AND UnionVendas.Num_Ven    = NumVend_vhist")

                .AppendLine("WHERE Empresa_vdd   = @empresa")
                .AppendLine("   AND Obra_vdd     = @obra")
                .AppendLine("   AND NumVend_vdd  = @numVenda")
                .AppendLine("   AND Num_vdd      = @numVdd")
                .AppendLine("   AND NumVhist_vdd = @numVhist");

            // Overwrites any earlier value, though RetornaConsulta only ever calls one builder.
            SqlDistratoVendaSint = sql.ToString();
        }

        /// <summary>
        /// Header of the summary report: the sale, the client, the work and the cancellation date
        /// and type.
        /// </summary>
        private void DadosCabecalho()
        {
            // Pessoas and Obras are INNER JOINs, so a missing client or work record removes the
            // header row entirely. ORDER BY Num_vhist does not choose a row: the WHERE clause
            // fixes Num_vhist through NumVhist_vdd, and there is no TOP. A sale that appears in
            // both Vendas and VendasRecebidas therefore gives two identical header rows.
            var sql = new StringBuilder()
                .AppendLine("SELECT TipoMnt_vhist AS 'tipoMnt', DataVen_vhist As 'dataVenda', NumVend_vdd As 'numeroVenda', Cliente_vhist As 'codCliente', nome_pes As 'nomeCliente',")
                .AppendLine("cod_obr As 'codObra', descr_obr As 'descricaoObra', DataCalculo_vdd As 'dataCalcDistrato', TipoDistrato_vdd As 'tipoDistrato'")
                .AppendLine("FROM VendaDistrato")

                .AppendLine("INNER JOIN VendaHist")
                .AppendLine("   ON Empresa_vhist  = Empresa_vdd")
                .AppendLine("   AND Obra_vhist    = Obra_vdd")
                .AppendLine("   AND NumVend_vhist = NumVend_vdd")
                .AppendLine("   AND Num_vhist     = NumVhist_vdd")

                .AppendLine("INNER JOIN (")
                .AppendLine("               SELECT Empresa_ven, Obra_Ven, Num_Ven")
                .AppendLine("               FROM Vendas")
                .AppendLine("               UNION ALL")
                .AppendLine("               SELECT Empresa_vrec, Obra_VRec, Num_VRec")
                .AppendLine("               FROM VendasRecebidas")
                .AppendLine(") AS UnionVendas")
                .AppendLine("   ON UnionVendas.Empresa_ven = Empresa_vhist")
                .AppendLine("   AND UnionVendas.Obra_Ven   = Obra_vhist")
                .AppendLine("   AND UnionVendas.Num_Ven    = NumVend_vhist")

                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("   ON cod_pes = Cliente_vhist")

                .AppendLine("INNER JOIN Obras")
                .AppendLine("    ON Empresa_obr = Empresa_vdd")
                .AppendLine("    AND cod_obr    = Obra_vdd")

                .AppendLine("WHERE Empresa_vdd = @empresa")
                .AppendLine(" AND Obra_vdd = @obra")
                .AppendLine(" AND NumVend_vdd = @numVenda")
                .AppendLine(" AND Num_vdd = @numVdd")
                .AppendLine(" AND NumVhist_vdd = @numVhist")
                .AppendLine("ORDER BY Num_vhist DESC");

            // Callers that expect a single header must take the first row themselves, since
            // duplicates are not removed here.
            SqlDistratoVendaSint = sql.ToString();
        }

        /// <summary>
        /// Flattens the instalment refund status into one row with one column per value type, where
        /// NumTipoVal_vdp runs from 0 to 10.
        /// </summary>
        private void StatusParcelas()
        {
            // Each CASE gives 0 for other types, then is negated, so MIN picks the largest status
            // for that type. For example, statuses 1 and 2 become -1 and -2, and MIN gives -2.
            // With no matching rows, every column is NULL.
            var sql = new StringBuilder()
                .AppendLine("SELECT")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 0 THEN StatusDev_vdp ELSE 0 END * (-1)) AS PRINCIPALSTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 1 THEN StatusDev_vdp ELSE 0 END * (-1)) AS JUROSPARCELASTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 2 THEN StatusDev_vdp ELSE 0 END * (-1)) AS CORRECAOSTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 3 THEN StatusDev_vdp ELSE 0 END * (-1)) AS ACRESCIMOSTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 4 THEN StatusDev_vdp ELSE 0 END * (-1)) AS DESCONTOSTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 5 THEN StatusDev_vdp ELSE 0 END * (-1)) AS MULTASTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 6 THEN StatusDev_vdp ELSE 0 END * (-1)) AS JUROSATRASOSTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 7 THEN StatusDev_vdp ELSE 0 END * (-1)) AS CORRECAOATRASOSTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 8 THEN StatusDev_vdp ELSE 0 END * (-1)) AS TAXABOLETOSTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 9 THEN StatusDev_vdp ELSE 0 END * (-1)) AS DESCONTOCUSTASTATUS,")
                .AppendLine("    MIN(CASE NumTipoVal_vdp WHEN 10 THEN StatusDev_vdp ELSE 0 END * (-1)) AS DESCONTOIMPOSTOSTATUS")
                .AppendLine("FROM VendaDistratoParc")

                .AppendLine(" WHERE Empresa_vdp = @empresa")
                .AppendLine("   AND Obra_vdp = @obra")
                .AppendLine("   AND NumVend_vdp = @numVenda")
                .AppendLine("   AND NumVdd_vdp = @numVdd")
                .AppendLine("   AND NumVhist_vdp = @numVhist");

            // With no GROUP BY, the aggregate always returns exactly one row. A column is NULL
            // only when no rows match at all. If rows exist but none has that type, the ELSE 0
            // branch makes the column 0. For example, if the only rows are of types 0 and 1,
            // MULTASTATUS is 0. Because of the negation, a column holding positive statuses comes
            // back negative, such as -2 for status 2.
            SqlDistratoVendaSint = sql.ToString();

        }
    }
}
