/*
 * Lists active receipt means together with company and obra descriptions, mapped to the caller's
 * DTO type through GetToList<T>.
 */
using System.Collections.Specialized;
using System.Data.SqlClient;
using System.Linq;
using UAUADODB;
using Talledex.UAU.DAL;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    internal class MeiosRecebimentoRepository
    {
        public T[] Consultar<T>() where T : class, IDtoMeiosRecebimento
        {
            var meiosRecebimento = new MeiosDeRecebimento();
            // Obras is joined to Empresas, but MeiosDeRecebimento is added with a comma and no
            // join condition, so every active means is paired with every obra. For example, 3
            // obras and 2 active means give 6 rows, ordered by company and obra code.
            string strSql = "SELECT \r\n                                Obras.Empresa_obr as Empresa,\r\n                                Emp.Desc_emp as DescricaoEmpresa,\r\n                                Obras.cod_obr as Obra,\r\n                                Obras.descr_obr as DescricaoObra,\r\n                                MeiosDeRecebimento.Num_Mdr as Numero,\r\n                                MeiosDeRecebimento.Descricao_Mdr as Descricao\r\n                            FROM   \r\n                                Obras\r\n\t\t\t\t\t\t\t\tINNER JOIN Empresas as Emp ON Emp.Codigo_emp = Obras.Empresa_obr,\r\n                                MeiosDeRecebimento\r\n\t\t\t\t\t\t\t\t\r\n                            WHERE \r\n                                MeiosDeRecebimento.AtInat_Mdr = 0\r\n                            ORDER BY \r\n                                Obras.Empresa_obr, Obras.cod_obr;\r\n                            ";

            ListDictionary lstParam = null;
            meiosRecebimento.LoadFromSqlRepository(strSql, ref lstParam);

            // Column aliases such as Empresa, Obra, Numero and Descricao are the names
            // GetToList<T> sees when filling T.
            return meiosRecebimento.GetToList<T>().ToArray();
        }
    }
}
