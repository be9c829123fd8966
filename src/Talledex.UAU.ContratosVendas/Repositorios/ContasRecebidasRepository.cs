/*
 * Loads received-accounts rows and three lookup lists (active people, invoices with their sale
 * links, installment types) for the contract-sales screens. Every method follows the same steps:
 * build SQL text, run it through a fresh repository entity with LoadFromSqlRepository, then map
 * the loaded rows to the caller's type with GetToList<T>. Consultar runs a configuration lookup
 * first, because that value decides which query is built. No state is kept between calls, since
 * each method creates its own entity objects.
 */
using UAUADODB;
using Talledex.UAU.Repositorio;
using Talledex.UAU.DAL;
using Talledex.UAU.ContratosVendas.Consultas;
using Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas;
using Talledex.UAU.ContratosVendas.Consultas.ContasRecebidas;
using System.Data.SqlClient;
using System.Linq;
using System.Collections.Specialized;

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    internal class ContasRecebidasRepository
    {
        /// <summary>
        /// Runs two queries in order. The first reads the WPermissaoContaParcela setting. The
        /// second is the received-accounts query built by Consulta, which takes that setting plus
        /// all the filter arguments.
        /// </summary>
        public T[] Consultar<T>(string dataInicial, string dataFinal, string usrLogin, string strObrasEscolhidas, string strVisao, string notaEmpresa, string notaObra, string notaVenda, string notaNum, string strTipoParcelas, string strCliente, int option ) where T : class, IDtoContasRecebidas
        {
            
            ConfigGerais configGeral = new ConfigGerais();
            string strSql = string.Empty;

            strSql = "SELECT Valor_cfg FROM ConfigGerais WHERE Item_cfg = 'ConfGeral' AND Configuracao_cfg = 'WPermissaoContaParcela'";

            ListDictionary lstParam = null;
            configGeral.LoadFromSqlRepository(strSql, ref lstParam);

            // Reads Valor_cfg from the current row of the loaded view, so the setting row must
            // exist for this lookup to produce a value.
            string parcela = configGeral.DefaultView.Fields["Valor_cfg"].Value.ToString();
            bool existeConfigGeral = true;
            // Only the exact text "Nao" turns the flag off. Any other stored value, including an
            // empty string or different casing, leaves it true.
            if (parcela == "Nao")
            {
                existeConfigGeral = false; 
            }

            Recebidas          recebidas = new Recebidas();
            Consulta               consulta  = new Consulta();
            string status             = string.Empty;

            // Despite its name, status holds the SQL text returned by Consulta, and that text is
            // what Recebidas executes next.
            status = consulta.RetornaConsultaRecebidas(dataInicial, dataFinal, existeConfigGeral, usrLogin, strObrasEscolhidas, strVisao, notaEmpresa, notaObra, notaVenda, notaNum, strTipoParcelas, strCliente, option);

            ListDictionary lstParam2 = null;
            recebidas.LoadFromSqlRepository(status, ref lstParam2);

            // GetToList<T> turns each loaded row into a T, and the list is copied to an array.
            // When no rows match, the result is an empty array.
            return recebidas.GetToList<T>().ToArray();
            
        }

        public T[] ConsultarPessoas<T>()
        {
            var pessoas      = new Pessoas();
            string strPessoa = string.Empty;
            // Returns only people whose AtInat_pes is 0, with code, name, trade name and CPF.
            strPessoa        = @" 
                Select Cod_pes, Nome_pes, NomeFant_pes, Cpf_pes from Pessoas WHERE Pessoas.AtInat_pes = 0;
            ";

            ListDictionary lstParam = null;
            pessoas.LoadFromSqlRepository(strPessoa, ref lstParam);

            return pessoas.GetToList<T>().ToArray();

        }

        public T[] ConsultarNotasFiscais<T>()
        {
            var notasFiscais      = new NotasFiscais();
            string strNotasFiscais = string.Empty;
            // The LEFT OUTER JOIN keeps invoices that have no sale link, with null sale columns.
            // An invoice linked to several sales appears once per link. The INNER JOIN on Pessoas
            // drops invoices whose person code has no match.
            strNotasFiscais        = @" 
                SELECT NotasFiscais.CodPes_nf, Pessoas.nome_pes, NotasFiscais.NumNfAux_nf, 
                       NotasFiscais.Especie_nf, NotasFiscais.Tipo_nf, NotasFiscais.Serie_nf, NotasFiscais.Num_nf, 
                       VinculoNotaVenda.EmpresaNf_Vnv, VinculoNotaVenda.ObraVen_Vnv, VinculoNotaVenda.NumVen_Vnv
                FROM NotasFiscais
                INNER JOIN Pessoas
                     ON NotasFiscais.CodPes_nf = Pessoas.cod_pes
                LEFT OUTER JOIN VinculoNotaVenda
                     ON VinculoNotaVenda.EmpresaNf_Vnv = NotasFiscais.Empresa_nf
                     AND VinculoNotaVenda.NumNf_Vnv = NotasFiscais.Num_nf
                ORDER BY Pessoas.nome_pes
            ";

            ListDictionary lstParam = null;
            notasFiscais.LoadFromSqlRepository(strNotasFiscais, ref lstParam);

            return notasFiscais.GetToList<T>().ToArray();

        }

        public T[] ConsultarTipoParcelas<T>()
        {
            // The Recebidas entity is used here only to run the query against Parcelas and map the
            // Tipo_par/Descricao_par rows to T.
            var         recebidas = new Recebidas();
            string strTipoParc    = string.Empty;
            strTipoParc           = @" 
                SELECT Tipo_par, Descricao_par From Parcelas
            ";

            ListDictionary lstParam = null;
            recebidas.LoadFromSqlRepository(strTipoParc, ref lstParam);

            return recebidas.GetToList<T>().ToArray();

        }
    }
}
