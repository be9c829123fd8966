/*
 * Builds the SQL text and parameter list for one of two read queries keyed on a distrato record,
 * identified by company, obra, sale number, distrato number and history number. The constructor
 * does all the work: it creates the five parameters through the connection, then picks a query
 * builder from the enum value. The builder stores its text in SqlDistratoVendaAnali. No query is
 * run here; the caller executes SqlDistratoVendaAnali with Parameters. An enum value other than
 * the two handled cases leaves the SQL text null.
 */
using System.Collections.Generic;
using System.Text;
using Talledex.UAU.Reports.Core.Contracts;
using static Talledex.UAU.Reports.Vendas.Distrato.Enum.EnumeradoresGerais;

namespace Talledex.UAU.Reports.Vendas.Distrato.Query
{
    public class FactoryQueryDistratoVendaAnali
    {
        /// <summary>
        /// Used only to create parameter objects; this class never opens or runs anything on it.
        /// </summary>
        IUAUReportsConnection Connection;
        /// <summary>
        /// Set once by the chosen builder during construction; stays null when the enum value
        /// matches neither case.
        /// </summary>
        internal string SqlDistratoVendaAnali { get; set; }
        /// <summary>
        /// Both queries reference all five placeholders, so this list must always hold all five
        /// entries with matching names.
        /// </summary>
        internal List<IUAUReportsParameter> Parameters { get; set; }
        private EnTipoConsultaAnali tipoConsultaAnali;

        /// <summary>
        /// After this returns, both the SQL text and the parameters are ready to execute; the
        /// object holds no further behaviour.
        /// </summary>
        public FactoryQueryDistratoVendaAnali(IUAUReportsConnection connection, EnTipoConsultaAnali ptipoConsultaAnali, int empresa, string obra, int numVenda, int numVdd, int numVhist)
        {
            Connection = connection;
            tipoConsultaAnali = ptipoConsultaAnali;
            Parameters = new List<IUAUReportsParameter>();

            // Each name here must match its placeholder in the SQL exactly, including the @
            // prefix, or the query fails at execution.
            Parameters.Add(Connection.SQLAddParameter("@empresa", typeof(int), empresa));
            Parameters.Add(Connection.SQLAddParameter("@obra", typeof(string), obra));
            Parameters.Add(Connection.SQLAddParameter("@numVenda", typeof(int), numVenda));
            Parameters.Add(Connection.SQLAddParameter("@numVdd", typeof(int), numVdd));
            Parameters.Add(Connection.SQLAddParameter("@numVhist", typeof(int), numVhist));

            // RetornaConsulta reads tipoConsultaAnali, so the field must be assigned before this
            // call.
            RetornaConsulta();
        }

        private void RetornaConsulta()
        {
            switch (tipoConsultaAnali)
            {
                case EnTipoConsultaAnali.DadosCorrecao:
                    DadosCorrecao();
                    break;
                case EnTipoConsultaAnali.DadosCliente:
                    DadosCliente();
                    break;
                // No SQL is produced for other values, and callers get a null
                // SqlDistratoVendaAnali.
                default:
                    break;
            }
        }

        /// <summary>
        /// Returns at most one row of correction, interest and penalty settings from the VendaHist
        /// row tied to the distrato. The inner join to the union of Vendas and VendasRecebidas
        /// keeps only sales present in either table. The left join to Recebidas adds jurosParc and
        /// segundoJurosParc, which are null when no Recebidas row matches, and can yield one row
        /// per match; TOP 1 keeps a single one.
        /// </summary>
        private void DadosCorrecao()
        {
            var sql = new StringBuilder()
                .AppendLine("SELECT TOP 1 TipoMnt_vhist AS 'tipoMnt', ReajusteAnual_vhist As 'reajusteAnual', GerarResiduo_vhist As 'gerarResiduo', PlanoIndexador_vhist As 'temPlanoIdx'")
                .AppendLine(" , ZerarCorrecaoNegativa_vhist As 'zerarCorNegativa', RetroagirIdx_vhist As 'retroacaoIdx', PeriodoMesReajuste_vhist As 'periodoReajuste'")
                .AppendLine(" , CorrecaoProRata_vhist As 'corProRata', CorrecaoCrescente_vhist As 'corCrescente', Multa_vhist As 'multaVenda', Juros_vhist As 'jurosAtrVenda'")
                .AppendLine(" , JurosParc_Rec AS 'jurosParc', PorcSegJuros_rec AS 'segundoJurosParc'")

                .AppendLine("FROM VendaDistrato")
                .AppendLine("INNER JOIN VendaHist")
                .AppendLine("   ON  VendaHist.Empresa_vhist = VendaDistrato.Empresa_vdd")
                .AppendLine("   AND VendaHist.Obra_vhist    = VendaDistrato.Obra_vdd")
                .AppendLine("   AND VendaHist.NumVend_vhist = VendaDistrato.NumVend_vdd")
                .AppendLine("   AND VendaHist.Num_Vhist     = VendaDistrato.NumVHist_vdd")

                .AppendLine("INNER JOIN (")
                .AppendLine("            SELECT Empresa_ven, Obra_Ven, Num_Ven")
                .AppendLine("            FROM Vendas")
                .AppendLine("            UNION ALL")
                .AppendLine("            SELECT Empresa_vrec, Obra_VRec, Num_VRec")
                .AppendLine("            FROM VendasRecebidas")
                .AppendLine("           ) AS UnionVendas")
                .AppendLine("   ON  UnionVendas.Empresa_ven = VendaHist.Empresa_vhist")
                .AppendLine("   AND UnionVendas.Obra_Ven    = VendaHist.Obra_vhist")
                .AppendLine("   AND UnionVendas.Num_Ven     = VendaHist.NumVend_vhist")

                .AppendLine("LEFT JOIN Recebidas")
                .AppendLine("   ON  Recebidas.Empresa_rec = UnionVendas.Empresa_ven")
                .AppendLine("   AND Recebidas.Obra_Rec    = UnionVendas.Obra_Ven")
                .AppendLine("   AND Recebidas.NumVend_Rec = UnionVendas.Num_Ven")

                .AppendLine("WHERE  VendaDistrato.Empresa_vdd  = @empresa")
                .AppendLine("   AND VendaDistrato.Obra_vdd     = @obra")
                .AppendLine("   AND VendaDistrato.NumVend_vdd  = @numVenda")
                .AppendLine("   AND VendaDistrato.Num_vdd      = @numVdd")
                .AppendLine("   AND VendaDistrato.NumVhist_vdd = @numVhist")
                .AppendLine("ORDER BY Num_vhist DESC");

            SqlDistratoVendaAnali = sql.ToString();
        }

        /// <summary>
        /// Returns one row per VendaDistratoItens item of the distrato, with client, obra and
        /// product data. Inner joins drop items whose product, client person or obra has no match.
        /// The left join to UnidadePer keeps items without a unit, leaving numPerson, identificador
        /// and quatidadePerson null. Columns are unqualified, so each name must exist in only one
        /// joined table.
        /// </summary>
        private void DadosCliente()
        {
            var sql = new StringBuilder()
                .AppendLine("SELECT Cliente_vhist AS 'codCliente', nome_pes AS 'nomeCliente', cod_obr AS 'codObra', descr_obr AS 'descricaoObra', DataVen_vhist AS 'dataVenda',")
                .AppendLine("NumProd_vdi AS 'numProd', Descricao_psc AS 'descricaoProd', NumPer_unid AS 'numPerson', Identificador_unid AS 'identificador', Qtde_unid AS 'quatidadePerson'")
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
                .AppendLine("   ON UnionVendas.Empresa_ven = Empresa_vdd")
                .AppendLine("   AND UnionVendas.Obra_Ven   = Obra_vdd")
                .AppendLine("   AND UnionVendas.Num_Ven    = NumVend_vdd")

                .AppendLine("INNER JOIN VendaDistratoItens")
                .AppendLine("   ON  VendaDistratoItens.Empresa_vdi  = VendaDistrato.Empresa_vdd")
                .AppendLine("   AND VendaDistratoItens.Obra_vdi     = VendaDistrato.Obra_vdd")
                .AppendLine("   AND VendaDistratoItens.NumVend_vdi  = VendaDistrato.NumVend_vdd")
                .AppendLine("   AND VendaDistratoItens.NumVhist_vdi = VendaDistrato.NumVhist_vdd")
                .AppendLine("   AND VendaDistratoItens.NumVdd_vdi   = VendaDistrato.Num_vdd")

                .AppendLine("INNER JOIN PrdSrv")
                .AppendLine("   ON NumProd_psc = NumProd_vdi")

                .AppendLine("LEFT JOIN UnidadePer")
                .AppendLine("   ON Empresa_unid = Empresa_vdi")
                .AppendLine("   AND Obra_unid   = Obra_vdi")
                .AppendLine("   AND Prod_unid   = NumProd_vdi")
                .AppendLine("   AND NumPer_unid = CodPerson_vdi")

                .AppendLine("INNER JOIN Pessoas")
                .AppendLine("   ON cod_pes = Cliente_vhist")

                .AppendLine("INNER JOIN Obras")
                .AppendLine("   ON Empresa_obr = Empresa_vdd")
                .AppendLine("   AND cod_obr    = Obra_vdd")


                .AppendLine("WHERE Empresa_vdd   = @empresa")
                .AppendLine("   AND Obra_vdd     = @obra")
                .AppendLine("   AND NumVend_vdd  = @numVenda")
                .AppendLine("   AND Num_vdd      = @numVdd")
                .AppendLine("   AND NumVhist_vdd = @numVhist");

            SqlDistratoVendaAnali = sql.ToString();

        }
    }
}
