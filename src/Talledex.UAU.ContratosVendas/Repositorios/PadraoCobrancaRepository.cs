/*
 * Reads, inserts and deletes the billing-standard settings kept per company, obra and installment
 * type. Queries join the setting to its company, billing parameter, bank account and obra. Inserts
 * and single deletes go through the ParametroCobrancaObraTipoParc entity. Removing every setting
 * of one installment type runs a direct DELETE instead.
 */
using System.Collections.Specialized;
using System.Linq;
using UAUADODB;
using Talledex.UAU.Repositorio;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    internal class PadraoCobrancaRepository
    {
        /// <summary>
        /// The four INNER JOINs mean a setting is returned only when its company, billing
        /// parameter, bank account and obra all exist. Single quotes in tipoParcela are doubled so
        /// the value stays inside the quoted literal.
        /// </summary>
        public T[] Consultar<T>(string tipoParcela) where T : class, IDtoPadraoCobranca
        {
            var parametroCobrancaObraTipoParc = new ParametroCobrancaObraTipoParc();
            string strSql = string.Empty;
            strSql = "SELECT\r\n\t                            \tpot.*,\r\n\t\t\t\t\t\t\t\t\temp.Desc_emp as DescricaoEmpresa,\r\n\t                                obr.Descr_obr as DescricaoObra,\t\r\n\t                                pcb.Descr_pcb as DescricaoPadraoCobranca,\r\n\t                                cco.Numero_banco,\r\n\t                                cco.Agencia_banco,\r\n\t                                cco.Conta_banco,\r\n\t                                pcb.TipoCobrancaCbc_pcb as TipoCobrancaCbc,\r\n\t                                pcb.CarteiraCbc_pcb as CarteiraCbc\r\n                            FROM ParametroCobrancaObraTipoParc pot\r\n\t\t\t\t\t\t\tINNER JOIN Empresas          emp ON emp.Codigo_emp = pot.Empresa_pot\r\n                            INNER JOIN ParametroCobranca pcb ON pcb.Num_pcb = pot.NumPcb_pot AND pcb.Empresa_pcb = pot.Empresa_pot \r\n                            INNER JOIN CCorrente         cco ON cco.Empresa_banco = pcb.Empresa_pcb AND cco.Numero_banco = pcb.NumeroBanco_pcb AND cco.Conta_banco = pcb.ContaBanco_pcb \r\n                            INNER JOIN Obras             obr ON pcb.Empresa_pcb = obr.Empresa_obr AND pot.Obra_pot = obr.cod_obr \r\n                            WHERE pot.TipoParc_pot = '" + tipoParcela?.Replace("'", "''") + "'\r\n                                ";

            ListDictionary lstParam = null;
            parametroCobrancaObraTipoParc.LoadFromSqlRepository(strSql, ref lstParam);

            return parametroCobrancaObraTipoParc.GetToList<T>().ToArray();
        }

        /// <summary>
        /// Delegates the insert to the entity, so validation and key handling are whatever
        /// ParametroCobrancaObraTipoParc.Insert does.
        /// </summary>
        public void Inserir(ParametroCobrancaObraTipoParcInfo padraoCobranca)
        {
            var parcelasMeioRecebimentoRep = new ParametroCobrancaObraTipoParc();
            parcelasMeioRecebimentoRep.Insert(padraoCobranca);
        }

        /// <summary>
        /// Removes the setting identified by company, obra and installment type through the
        /// entity's Delete.
        /// </summary>
        public void Deletar(short empresa, string obra, string tipoParc)
        {
            var parcelasMeioRecebimentoRep = new ParametroCobrancaObraTipoParc();
            parcelasMeioRecebimentoRep.Delete(empresa, obra, tipoParc);
        }

        /// <summary>
        /// Deletes every row with this installment type across all companies and obras in a single
        /// statement. A null tipoParcela formats as an empty literal.
        /// </summary>
        public void DeletarTipoParcela(string tipoParcela)
        {
            var parcelasMeioRecebimentoRep = new ParametroCobrancaObraTipoParc();
            string strSql = "DELETE\r\n                            FROM ParametroCobrancaObraTipoParc\r\n                            WHERE TipoParc_pot = '" + tipoParcela?.Replace("'", "''") + "'\r\n                            ";
            ListDictionary parcelasMeioRecebimento = null;
            int numAffected = 0;
            parcelasMeioRecebimentoRep.ExecuteSql(strSql, ref parcelasMeioRecebimento, CommandTypeEnum.adCmdText, ref numAffected);
        }
    }
}
