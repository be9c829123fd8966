/*
 * Reads general supply items (InsumosGeral), their default unit and their financial category, plus
 * per-project supply data, through Dapper queries in the given transaction. Dapper's multi-mapping
 * splits each joined row into entity objects at the named columns, and a lambda attaches the unit
 * or formats the category. The project lookups first try project-specific tables and fall back to
 * the general ones.
 */
using System.Data;
using System.Linq;
using System.Collections.Generic;
using Dapper;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Contracts.Services;


namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [Talledex.UAU.Dal.Dapper.Attributes.SqlServerName]
    class InsumosGeraisService : UauSqlServiceBase, IInsumosGeraisService
    {
        /// <summary>
        /// This column list is shared by both InsumosGeral queries, so the joined columns that
        /// follow it start at the split columns.
        /// </summary>
        private string queryGeral = "Cod_ins, \r\n                                        Descr_ins, \r\n                                        Unid_ins, \r\n                                        Tipo_ins, \r\n                                        CategMovFin_ins, \r\n                                        Cap_ins, \r\n                                        AtInat_ins, \r\n                                        Conf_ins, \r\n                                        Preco_ins, \r\n                                        G1G2_ins";

        public InsumosGeraisService(IDbTransaction transaction)
            : base(transaction)
        {

        }

        public IInsumosGeral BuscarInsumoGeral(string codIns_iph)
        {

            var query = "SELECT " + queryGeral + ", UnidInsumoGeral.* FROM [InsumosGeral] LEFT JOIN UnidInsumoGeral\r\n                        ON CodIns_UnIns = Cod_ins\r\n                            AND Padrao_UnIns = 1\r\n                            AND AtInat_UnIns = 0\r\n                        where AtInat_ins = 0\r\n                            AND Cod_ins = @codins";

            // Dapper starts the UnidInsumoGeral object at the column CodIns_UnIns. When the LEFT
            // JOIN finds no active default unit, x can be null and Unidade is left unset. The call
            // returns null when no active item has that code.
            return UAUConnection.Query<InsumosGeral, UnidInsumoGeral, InsumosGeral>(query,
                (z, x) =>
                {
                    if (x != null)
                    {
                        z.Unidade = x;
                    }
                    return z;
                }, new {codins = codIns_iph }, UAUTransaction, true, "CodIns_UnIns").FirstOrDefault();

        }

        public int BuscarTipoInsumo(string codIns_iph, string obra, int numEmp)
        {
            // Looks up the type in the project's own Insumos row for this company and project
            // first.
            var result = UAUConnection.Query<int>("(SELECT top(1) Tipo_ins \r\n                                from insumos \r\n\t\t\t\t            WHERE\r\n\t\t\t\t\t\t        cod_ins = @codins\r\n                                AND Obra_ins = @Obra\r\n\t\t\t\t\t\t        and  Empresa_ins = @NumEmp)",
        new { codins = codIns_iph, NumEmp = numEmp, obra = obra }, UAUTransaction).FirstOrDefault();

            // A result of 0 comes both from a missing row and from a found row whose type is 0.
            // Either case falls back to the active general item, and 0 is returned if that is also
            // missing.
            if (result == 0)
            {
                result = UAUConnection.Query<int>("(SELECT top(1) Tipo_ins \r\n                                from InsumosGeral \r\n\t\t\t\t            WHERE\r\n\t\t\t\t\t\t        Cod_ins = @codins\r\n                                AND AtInat_ins = 0 )",
                        new { codins = codIns_iph }, UAUTransaction).FirstOrDefault();
            }

            return result;
        }

        public IEnumerable<IInsumosGeral> BuscarInsumosGeral(string usuarioLogado)
        {

            // Only items that are active and have Conf_ins = 1 are listed.
            var query = "SELECT " + queryGeral + ", UnidInsumoGeral.*,  CategoriasDeMovFin.* FROM [InsumosGeral] LEFT JOIN UnidInsumoGeral \r\n                        ON CodIns_UnIns = Cod_ins \r\n                            AND Padrao_UnIns = 1\r\n                            AND AtInat_UnIns = 0\r\n                        LEFT JOIN CategoriasDeMovFin \r\n                            ON Codigo_cmf = CategMovFin_ins\r\n                    WHERE AtInat_ins = 0 \r\n                        AND Conf_ins = 1";

            // The split string gives two boundaries, so each row yields the item, its unit and its
            // category.
            return UAUConnection.Query<InsumosGeral, UnidInsumoGeral, CategoriasDeMovFin, InsumosGeral>(query,
                (z, x, y) =>
                {
                    if (x != null)
                    {
                        z.Unidade = x;
                    }

                    if (y != null)
                    {
                        // Replaces the category code with "code - description". For example, code
                        // 12 with description "Obras" becomes "12 - Obras".
                        z.CategMovFin_ins = y.Codigo_cmf + " - " + y.Desc_cmf;
                    }

                    return z;
                }, null, UAUTransaction, true, "CodIns_UnIns, Codigo_cmf");

        }

        public IInsumosGeral BuscarInsumoNaObra(string codInsumo, int empresa, string obra, System.DateTime mesInsumo)
        {
            // Primeiro, busca na Insumos / InsumosGeral
            IInsumosGeral result = UAUConnection.Query<InsumosGeral>("SELECT \r\n\t                    Insumos.Cod_ins,\r\n\t                    Insumos.Descr_ins,\r\n\t                    Insumos.Unid_ins,\r\n\t                    Insumos.Tipo_ins, \r\n\t                    insumosGeral.AtInat_ins,\r\n\t                    insumosGeral.Conf_ins,\r\n\t                    ISNULL(CompIns.preco_cins, InsumosGeral.preco_ins) AS Preco_ins,\r\n\t                    Insumos.G1G2_ins\r\n                     FROM Insumos \r\n                     INNER JOIN \r\n                        insumosGeral ON insumosGeral.Cod_ins = Insumos.Cod_ins\r\n                     LEFT JOIN (\r\n                        SELECT Ins_cins, preco_cins\r\n                        FROM CompIns\r\n                        WHERE Empresa_cins = @empresa\r\n                            AND Obra_cins = @obra\r\n                            AND Ins_cins = @codInsumo\r\n                            AND Mes_cins = @mesInsumo\r\n                    ) AS CompIns\r\n                        ON InsumosGeral.Cod_ins = CompIns.Ins_cins\r\n                    WHERE Insumos.Empresa_ins = @empresa\r\n                        AND Insumos.Obra_ins = @obra\r\n                        AND Insumos.Cod_ins = @codInsumo",
              new { codInsumo, empresa, obra, mesInsumo },
              UAUTransaction).FirstOrDefault();

            // Se nao encontra, busca apenas na InsumosGeral
            if (result == null)
            {
                // The fallback ignores empresa, obra and mesInsumo, so it returns the general
                // price and also fills in the default unit.
                result = BuscarInsumoGeral(codInsumo);
            }

            return result;
        }
    }
}
