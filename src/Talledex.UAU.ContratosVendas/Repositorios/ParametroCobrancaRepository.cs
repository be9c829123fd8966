/*
 * Reads billing parameters and related data using hand-built SQL. It lists per-work parameters not
 * yet linked to a parcel type, banks that have parameters in a set of companies, and the companies
 * a user is tied to. Each public method builds its query, loads it into a new ParametroCobranca
 * entity and maps the loaded rows to an array of T with GetToList. Text arguments go through
 * ProtegerTexto, and the company list goes through ProtegerListaNumerica, before being spliced
 * into the SQL.
 */
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Repositorio;
using System;
using System.Collections.Specialized;
using System.Data;
using System.Linq;

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    internal class ParametroCobrancaRepository
    {
        /// <summary>
        /// Lists, for every work of each company, the billing parameters with AtInat_pcb = 0 that
        /// have no ParametroCobrancaObraTipoParc row for the given tipoParcela.
        /// </summary>
        public T[] Consultar<T>(string tipoParcela) where T : class, IDtoParametroCobranca
        {
            var parametroCobranca = new ParametroCobranca();
            var scmLoad = string.Empty;

            // Obras joins on company only, so each parameter pairs with every work of its company;
            // the LEFT JOIN with Empresa_pot IS NULL then drops pairs already linked for this
            // type. Example: company 1 has works A and B, and parameter 5 is linked to A for this
            // type, so only the pair (5, B) comes back.
            scmLoad = @"SELECT 
                                Emp.Desc_emp as DescricaoEmpresa,
                                Obras.descr_obr,
								Obras.Empresa_obr as EmpresaBD, Obras.cod_obr as Obra,
                                ParametroCobranca.NumeroBanco_pcb as Banco, ParametroCobranca.ContaBanco_pcb as Conta,
                                ParametroCobranca.Descr_pcb as Descricao, ParametroCobranca.Num_pcb as NumeroPadrao, 
                                ParametroCobranca.CarteiraCbc_pcb as Carteira,
                                Obras.descr_obr as DescricaoObra, 
                                CCorrente.Agencia_banco as NumeroAgencia
                             FROM ParametroCobranca
                                INNER JOIN Obras 
                                ON ParametroCobranca.Empresa_pcb = Obras.Empresa_obr 
								INNER JOIN Empresas Emp on Emp.Codigo_emp = Obras.Empresa_obr
                                INNER JOIN CCorrente 
                                ON CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb 
                                AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb 
                                AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb 
                                LEFT JOIN ParametroCobrancaObraTipoParc
                                ON ParametroCobrancaObraTipoParc.Empresa_pot = Obras.Empresa_obr 
                                AND ParametroCobrancaObraTipoParc.Obra_pot = Obras.cod_obr 
                                AND ParametroCobrancaObraTipoParc.NumPcb_pot = ParametroCobranca.Num_pcb
                                AND ParametroCobrancaObraTipoParc.TipoParc_pot = '" + ProtegerTexto(tipoParcela) + @"'
                             WHERE Empresa_pot IS NULL 
                                AND AtInat_pcb = 0
                             ORDER BY 
                                Obras.Empresa_obr, Obras.cod_obr;
                                ";

            ListDictionary dictionary = null;
            parametroCobranca.LoadFromSqlRepository(scmLoad, ref dictionary);

            return parametroCobranca.GetToList<T>().ToArray();
        }

        /// <summary>
        /// Returns each bank once if it has at least one billing parameter in any of the listed
        /// companies, ordered by bank number. empresas is a comma-separated list of company codes.
        /// </summary>
        public T[] ConsultarBancoPorEmpresa<T>(string empresas) where T : class, IDtoBanco
        {
            var parametroCobranca = new ParametroCobranca();
            var scmLoad = string.Empty;

            scmLoad = @"SELECT Numero_banco, Nome_banco FROM Bancos
                             WHERE EXISTS (
	                             SELECT ParametroCobranca.NumeroBanco_pcb
                                 FROM ParametroCobranca
                                 WHERE Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb
                                   AND ParametroCobranca.Empresa_pcb IN ("+ ProtegerListaNumerica(empresas) + @")
                             ) ORDER BY Numero_banco";


            ListDictionary dictionary = null;
            parametroCobranca.LoadFromSqlRepository(scmLoad, ref dictionary);

            return parametroCobranca.GetToList<T>().ToArray();
        }

        /// <summary>
        /// Returns one row per company the user appears with in ObrUsr. GROUP BY collapses several
        /// works of the same company, so a user linked to three works of company 1 gets a single
        /// row for it.
        /// </summary>
        public T[] ConsultarEmpresas<T>(string user) where T : class, IDtoEmpresa
        {
            var parametroCobranca = new ParametroCobranca();
            var scmLoad = string.Empty;

            scmLoad = @"SELECT ObrUsr.Emp_uo, Empresas.Desc_emp, Empresas.CGC_emp, Empresas.NomeFantasia_emp FROM ObrUsr
                             INNER JOIN Empresas ON
	                               Codigo_emp = Emp_uo
                             WHERE Usr_uo = '" + ProtegerTexto(user) + @"'
                             GROUP BY Emp_uo, Desc_emp, Empresas.CGC_emp, Empresas.NomeFantasia_emp ";


            ListDictionary dictionary = null;
            parametroCobranca.LoadFromSqlRepository(scmLoad, ref dictionary);

            return parametroCobranca.GetToList<T>().ToArray();
        }

        /// <summary>
        /// Doubles each single quote so the value stays inside the surrounding quoted literal, e.g.
        /// O'Neil becomes O''Neil; null stays null.
        /// </summary>
        private static string ProtegerTexto(string valor)
        {
            return valor == null ? null : valor.Replace("'", "''");
        }

        /// <summary>
        /// Keeps only digits, commas and whitespace, e.g. "1, 2;3" becomes "1, 23"; null stays
        /// null.
        /// </summary>
        private static string ProtegerListaNumerica(string valor)
        {
            return valor == null ? null : new string(valor.Where(c => char.IsDigit(c) || c == ',' || char.IsWhiteSpace(c)).ToArray());
        }
    }
}
