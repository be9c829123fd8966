/*
 * Reads and updates rows of the Pessoas table through Dapper on the connection and transaction
 * held by the base class. Every query method starts from the same column list, which ends in
 * "Where 1=1". The internal extension methods then each append one " AND column = @name" clause
 * and add the matching value to a DynamicParameters object the caller passes in. Because the SQL
 * text and its parameter bag are built side by side, the same DynamicParameters instance must
 * reach both the extension calls and the Dapper call that runs the query.
 */
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Dapper;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    public class PessoaService : UauSqlServiceBase, IPessoaService
    {
        /// <summary>
        /// The trailing 1=1 lets every appended filter begin with AND, so filters can be chained in
        /// any order or left out entirely, as Listar does. The extension methods return new
        /// strings, so this field's text stays the same between calls.
        /// </summary>
        private string QueryBase =
        $@"select
                Cod_pes,
                Nome_pes,
                Tipo_pes,
                Cpf_pes,
                Dtcad_pes,
                Dtnasc_pes,
                IntExt_pes,
                UsrCad_pes,
                UsrAlt_pes,
                Status_pes,
                Tratamento_pes,
                Email_pes,
                EndWWW_pes,
                Matricula_Pes,
                AtInat_pes,
                DataAlt_pes,
                NomeFant_Pes,
                Anexos_pes,
                InscrMunic_pes,
                Inscrest_pes,
                Login_pes,
                Senha_pes,
                CNAE_pes,
                DataCadPortal_pes,
                CadastradoPrefeituraGyn_pes,
                HabilitadoRiscoSacado_pes,
                CEI_Pes,
                IntegradoEDI_pes,
                BloqueioLgpd_Pes
            From Pessoas
            Where 
                1=1";

        public PessoaService(IDbTransaction transaction) : base(transaction)
        {
        }

        public bool Inative(int value)
        {
            var actualparameters = new DynamicParameters();
            // Sets AtInat_pes to 1 on the row matched by Cod_pes. The result is true when at least
            // one row changed and false when the code matches no row.
            return this.UAUConnection.Execute($"Update Pessoas set AtInat_pes = 1 where 1=1".AddCodPesParam(value, actualparameters), actualparameters, this.UAUTransaction) > 0;
        }

        public IEnumerable<IPessoas> Listar()
        {
            // The last argument is Dapper's buffered flag, so all rows are read into memory,
            // inside the current transaction, before the method returns.
            return UAUConnection.Query<Pessoas>(this.QueryBase, null, this.UAUTransaction, true);
        }


        public IEnumerable<IPessoas> ListarAtivos()
        {
            var actualparameters = new DynamicParameters();
            // AddAtivoParam(true) binds @ativo to 0, so the rows returned here are those with
            // AtInat_pes = 0.
            return UAUConnection.Query<Pessoas>(this.QueryBase.AddAtivoParam(true, actualparameters), actualparameters, this.UAUTransaction, true);
        }

        public IEnumerable<IPessoas> ListarAtivosJuridico()
        {
            var actualparameters = new DynamicParameters();
            // Chains two filters into one bag, giving AND AtInat_pes = @ativo AND Tipo_pes =
            // @tipoPes with @ativo = 0 and @tipoPes = 1.
            return UAUConnection.Query<Pessoas>(this.QueryBase.AddAtivoParam(true, actualparameters).AddTipoPesParam(1, actualparameters), actualparameters, this.UAUTransaction, true);
        }

        public IEnumerable<IPessoas> ListarPFisicaGeral()
        {
            var actualparameters = new DynamicParameters();
            // Filters only on Tipo_pes = 0. Unlike ListarAtivos, rows with any AtInat_pes value
            // are included.
            return UAUConnection.Query<Pessoas>(this.QueryBase.AddTipoPesParam(0, actualparameters), actualparameters, this.UAUTransaction, true);
        }

        public IPessoas ObtenhaPorCodigo(int codfornecedor)
        {
            var actualparameters = new DynamicParameters();
            // SingleOrDefault returns null when no row has this code and throws if more than one
            // row shares it.
            return UAUConnection.Query<Pessoas>(this.QueryBase.AddCodPesParam(codfornecedor, actualparameters), actualparameters, this.UAUTransaction, true).SingleOrDefault();
        }

        public IEnumerable<IPessoas> ObtenhaPorCpfIn(IEnumerable<string> listaCpfs)
        {
            var actualparameters = new DynamicParameters();
            // Dapper expands a list parameter that follows IN into one placeholder per element of
            // listaCpfs.
            return UAUConnection.Query<Pessoas>(this.QueryBase.AddInCpfsParam(listaCpfs, actualparameters), actualparameters, this.UAUTransaction, true);
        }
    }


    /// <summary>
    /// Each helper registers its value under a fixed parameter name and returns the extended query
    /// text. The caller must hand the returned string, not the original, to Dapper, together with
    /// the same parameter bag.
    /// </summary>
    internal static class ExtensionsQueryPessoa
    {
        internal static string AddCodPesParam(this string query, int codPes, DynamicParameters actualParams)
        {
            actualParams.Add("codfornecedor", codPes);
            return query + " AND Cod_pes = @codfornecedor";
        }

        internal static string AddInCpfsParam(this string query, IEnumerable<string> listaCpfs, DynamicParameters actualParams)
        {
            actualParams.Add("listaCpfs", listaCpfs);
            return query + " AND Cpf_pes IN @listaCpfs";
        }

        internal static string AddAtivoParam(this string query, bool ativo, DynamicParameters actualParams)
        {
            // Inverts the flag: true binds 0 and false binds 1. This matches Inative, which marks
            // a row by setting AtInat_pes to 1.
            actualParams.Add("ativo", ativo ? 0: 1);
            return query + " AND AtInat_pes = @ativo";
        }

        internal static string AddTipoPesParam(this string query, int tipoPes, DynamicParameters actualParams)
        {
            actualParams.Add("tipoPes", tipoPes);
            return query + " AND Tipo_pes = @tipoPes";
        }
    }
}
