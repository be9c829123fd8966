/*
 * Reads, inserts and deletes the links between an installment type and the receipt means allowed
 * per company and obra. Queries add obra, company and receipt-means descriptions. Inserts and
 * single deletes go through the ParcelasMeioRecebimento entity, while clearing a whole installment
 * type runs a direct DELETE.
 */
using System.Collections.Specialized;
using System.Linq;
using UAUADODB;
using Talledex.UAU.Repositorio;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    internal class ParcelasMeioRecebimentoRepository
    {
        /// <summary>
        /// Because all joins are INNER, a link whose obra, company or receipt means is missing is
        /// not returned. Single quotes in tipoParcela are doubled to keep it inside the literal.
        /// </summary>
        public T[] Consultar<T>(string tipoParcela) where T : class, IDtoParcelasMeioRecebimento
        {
            var parcelasMeioRecebimento = new ParcelasMeioRecebimento();
            string strSql = string.Empty;
            strSql = "SELECT\r\n\t                            pmr.*,\r\n\t                            obr.descr_obr as DescricaoObra,\r\n\t\t\t\t\t\t\t\temp.desc_emp as DescricaoEmpresa,\r\n                                mdr.Descricao_Mdr as DescricaoMeioRecebimento\r\n                            FROM ParcelasMeioRecebimento pmr\r\n                            INNER JOIN Obras obr ON pmr.Empresa_Pmr = obr.Empresa_obr AND pmr.Obra_Pmr = obr.cod_obr \r\n\t\t\t\t\t\t\tINNER JOIN Empresas emp ON pmr.Empresa_Pmr = emp.Codigo_emp\r\n                            INNER JOIN MeiosDeRecebimento mdr ON pmr.NumMdr_Pmr = mdr.Num_Mdr\r\n                            WHERE pmr.TipoPar_pmr = '" + tipoParcela?.Replace("'", "''") + "'\r\n                                ";

            ListDictionary lstParam = null;
            parcelasMeioRecebimento.LoadFromSqlRepository(strSql, ref lstParam);

            return parcelasMeioRecebimento.GetToList<T>().ToArray();
        }

        public void Inserir(ParcelasMeioRecebimentoInfo parcelasMeioRecebimento)
        {
            var parcelasMeioRecebimentoRep = new ParcelasMeioRecebimento();
            parcelasMeioRecebimentoRep.Insert(parcelasMeioRecebimento);
        }

        /// <summary>
        /// Builds an Info carrying only Num_Pmr and hands it to the entity's Delete. All other
        /// fields keep their defaults, so the entity must locate the row by that number.
        /// </summary>
        public void Deletar(int numMeioRecebimento)
        {
            var parcelasMeioRecebimentoRep = new ParcelasMeioRecebimento();
            parcelasMeioRecebimentoRep.Delete(new ParcelasMeioRecebimentoInfo { Num_Pmr = numMeioRecebimento });
        }

        /// <summary>
        /// Removes every link for the given installment type in one statement, whatever the company
        /// or obra.
        /// </summary>
        public void DeletarTipoParcela(string tipoParcela)
        {
            var parcelasMeioRecebimentoRep = new ParcelasMeioRecebimento();
            string strSql = "DELETE\r\n                            FROM ParcelasMeioRecebimento\r\n                            WHERE TipoPar_Pmr = '" + tipoParcela?.Replace("'", "''") + "'\r\n                            ";
            ListDictionary parcelasMeioRecebimento = null;
            int numAffected = 0;
            parcelasMeioRecebimentoRep.ExecuteSql(strSql, ref parcelasMeioRecebimento, CommandTypeEnum.adCmdText, ref numAffected);
        }
    }
}
