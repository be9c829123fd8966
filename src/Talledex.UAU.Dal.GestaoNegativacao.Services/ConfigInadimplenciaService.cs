/*
 * Data-access service for delinquency integration settings on SQL Server: it reads and writes
 * IntegracaoConfig rows and looks up the integrations, companies, works, occurrences and users
 * those settings refer to. Writes go through the base class's Insert, InsertBulk, Update and
 * Delete helpers. Every hand-written query is sent through Dapper on UAUConnection together with
 * UAUTransaction, so reads see the same transaction the constructor received. Each method that
 * catches only rethrows, except ExcluirIntegracaoConfig, which turns any failure into false.
 */
using Dapper;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;

namespace Talledex.UAU.Dal.GestaoNegativacao.Services.SqlServer
{
    [SqlServerName]
    internal class ConfigInadimplenciaService : UauSqlServiceBase, Contracts.Services.IConfigInadimplenciaService
    {


        #region ConstrutorPublico

        /// <summary>
        /// The transaction given here goes to the base class, and every query below passes it to
        /// Dapper as UAUTransaction.
        /// </summary>
        public ConfigInadimplenciaService(IDbTransaction transaction) : base(transaction)
        {

        }

        #endregion

        #region Métodos públicos


        /// <summary>
        /// Asks the service factory for an IIntegracaoConfig instance instead of constructing a
        /// concrete type, so the type behind the interface is decided by the factory.
        /// </summary>
        public IIntegracaoConfig IntegracaoConfigCreateNew()
        {
            try
            {
                return Injector.Clientes.FabricaServicos.CriarInstanciaObjeto<IIntegracaoConfig>();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Same factory call, but requesting an array type, so what comes back depends on how the
        /// factory builds arrays.
        /// </summary>
        public IIntegracaoConfig[] IntegracaoConfigCreateNewArray()
        {
            try
            {
                return Injector.Clientes.FabricaServicos.CriarInstanciaObjeto<IIntegracaoConfig[]>();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the long produced by the base Insert for the integration record; any exception
        /// propagates unchanged.
        /// </summary>
        public long InserirIntegracao(IIntegracao obj)
        {
            try
            {
                return Insert<IIntegracao>(obj);
            }
            catch
            {
                throw;
            }
        }

        public long InserirIntegracaoConfig(IIntegracaoConfig obj)
        {
            try
            {
                return Insert<IIntegracaoConfig>(obj);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// This overload takes an array and hands it to InsertBulk in a single call, returning
        /// nothing, unlike the single-object overload, which returns a long.
        /// </summary>
        public void InserirIntegracaoConfig(IIntegracaoConfig[] obj)
        {
            try
            {
                InsertBulk(obj);
            }
            catch
            {
                throw;
            }
        }

        public void AlterarIntegracaoConfig(IIntegracaoConfig obj)
        {
            try
            {
                Update<IIntegracaoConfig>(obj);
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// Unlike the other methods, this one swallows any exception from Delete and returns false;
        /// it returns true only when Delete completes, so callers learn nothing about why a delete
        /// failed.
        /// </summary>
        public bool ExcluirIntegracaoConfig(IIntegracaoConfig obj)
        {
            try
            {
                Delete(obj);
            }
            catch (Exception)
            {
                return false;
            }

            return true;
        }

        public IEnumerable<IIntegracao> BuscarIntegracoesInadimplencia()
        {
            try
            {
                StringBuilder query = new StringBuilder();

                // Selects integrations whose Nome_int contains either of two literal substrings,
                // combined with OR; the patterns are fixed in the SQL, so no parameters are
                // needed.
                query.AppendLine("SELECT * FROM Integracao WHERE Nome_int LIKE '%SPC%' OR Nome_int LIKE '%Serasa%'");

                // The empty anonymous object binds no parameters; rows map to the concrete
                // Integracao model and are returned typed as the interface.
                return UAUConnection.Query<Entity.Models.Integracao>(query.ToString(), new { }, transaction: this.UAUTransaction);

            }
            catch
            {
                throw;
            }
        }

        public IIntegracaoConfig BuscarIntegracaoConfig(int id)
        {
            try
            {
                // QueryFirstOrDefault yields null when no row has that Num_intc, so callers must
                // handle a missing configuration.
                return UAUConnection.QueryFirstOrDefault<Entity.Models.IntegracaoConfig>(
                    "SELECT * FROM IntegracaoConfig WHERE IntegracaoConfig.Num_intc = @Integracao", 
                    new { Integracao = id }, 
                    transaction: base.UAUTransaction);

            }
            catch
            {
                throw;
            }

        }

        /// <summary>
        /// Returns configurations keyed 'CFG-NEGATIVACAO' for existing integrations; without
        /// wildcards this LIKE behaves as an exact match on the key.
        /// </summary>
        public IEnumerable<IIntegracaoConfigDTO> BuscarIntegracaoConfiguracao(byte statusFiltro)
        {
            try
            {
                var query = new StringBuilder();
                query.AppendLine("SELECT IntegracaoConfig.*");
                query.AppendLine("FROM IntegracaoConfig");
                query.AppendLine("INNER JOIN Integracao");
                query.AppendLine("  ON Integracao.Num_int = IntegracaoConfig.NumInt_intc");
                query.AppendLine("WHERE IntegracaoConfig.Configuracao_intc LIKE 'CFG-NEGATIVACAO'");

                // Only 0 or 1 narrows by Ativo_intc; any other value, for example 2, returns every
                // row regardless of the active flag, while @StatusFiltro is still bound but not
                // referenced.
                if (statusFiltro == 0 || statusFiltro == 1)
                {
                    query.AppendLine("  AND IntegracaoConfig.Ativo_intc = @StatusFiltro");
                }

                return UAUConnection.Query<Dto.Models.IntegracaoConfigDTO>(query.ToString(), new { StatusFiltro = statusFiltro }, transaction: base.UAUTransaction);

            }
            catch
            {
                throw;
            }

        }

        /// <summary>
        /// Returns per-company configuration rows of the active integration whose Nome_int equals
        /// the argument; DISTINCT removes duplicate rows produced by the joins.
        /// </summary>
        public IEnumerable<IIntegracaoConfigDTO> BuscarIntegracaoInadimplencia(string integracao)
        {
            try
            {
                var query = new StringBuilder();

                query.AppendLine("SELECT DISTINCT IntegracaoConfig.*");
                query.AppendLine("FROM IntegracaoConfig");
                query.AppendLine("INNER JOIN Integracao");
                query.AppendLine("  ON Integracao.Num_int = IntegracaoConfig.NumInt_intc");
                query.AppendLine("LEFT JOIN Empresas");
                query.AppendLine("  ON Empresas.Codigo_emp =");
                query.AppendLine("(");
                // The CASE lets the join compare a company code only when Configuracao_intc is
                // numeric and uses 0 otherwise, so text keys such as 'CFG-NEGATIVACAO' do not
                // reach the CAST.
                query.AppendLine("  CASE WHEN ISNUMERIC(IntegracaoConfig.Configuracao_intc) = 1");
                query.AppendLine("  THEN CAST(IntegracaoConfig.Configuracao_intc AS int)");
                query.AppendLine("  ELSE 0");
                query.AppendLine("  END");
                query.AppendLine(")");
                query.AppendLine("WHERE Integracao.Nome_int = @Integracao ");
                query.AppendLine("  AND Integracao.Ativo_int = @Status");
                // This filter keeps only numeric keys, so, for example, a row with
                // Configuracao_intc '12' is returned, while a 'CFG-NEGATIVACAO' row is dropped.
                query.AppendLine("  AND ISNUMERIC(IntegracaoConfig.Configuracao_intc) = 1");

                // Status is bound as true, so only integrations with Ativo_int set are matched.
                return UAUConnection.Query<Dto.Models.IntegracaoConfigDTO>(query.ToString(), new { Integracao = integracao, Status = true }, transaction: base.UAUTransaction);
            }
            catch
            {
                throw;
            }

        }

        /// <summary>
        /// A company is returned only if it appears in ObrUsr; the result is null when no row
        /// matches.
        /// </summary>
        public IEmpresas BuscarEmpresa(int empresa, string usuario)
        {
            try
            {
                StringBuilder query = new StringBuilder();
                query.AppendLine("SELECT Codigo_emp, Desc_emp");
                query.AppendLine("FROM Empresas");
                query.AppendLine("INNER JOIN (SELECT DISTINCT usr_uo, emp_uo FROM ObrUsr) AS Tab");
                query.AppendLine("  ON Tab.emp_uo = Empresas.Codigo_emp");
                query.AppendLine("WHERE Empresas.Codigo_emp = @Empresa");

                // With a null or empty usuario, a link from any user is enough, and if several
                // users are linked, QueryFirstOrDefault simply takes the first joined row.
                if (!string.IsNullOrEmpty(usuario))
                {
                    query.AppendLine("  AND Tab.usr_uo = @Usuario");
                }

                return UAUConnection.QueryFirstOrDefault<Entity.Models.Empresas>(query.ToString(), new { Empresa = empresa, Usuario = usuario }, transaction: base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Lists the companies linked to the user in ObrUsr, ordered by code. The DISTINCT subquery
        /// keeps one row per company even when the user has several works in it.
        /// </summary>
        public IEnumerable<IEmpresas> BuscarEmpresas(string usuario)
        {
            try
            {
                StringBuilder query = new StringBuilder();
                query.AppendLine("SELECT Codigo_emp, Desc_emp");
                query.AppendLine("FROM Empresas");
                query.AppendLine("INNER JOIN (SELECT DISTINCT usr_uo, emp_uo FROM ObrUsr) AS Tab");
                query.AppendLine("  ON Tab.emp_uo = Empresas.Codigo_emp");
                query.AppendLine("WHERE Tab.usr_uo = @Usuario");
                // Codes of zero or below are excluded from the list.
                query.AppendLine("  AND Empresas.Codigo_emp > 0");
                query.AppendLine("ORDER BY Empresas.Codigo_emp");


                return UAUConnection.Query<Entity.Models.Empresas>(query.ToString(), new { Usuario = usuario }, transaction: base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IOcorrencia> BuscarOcorrencias()
        {
            try
            {
                // Only occurrences with AtInat_oco equal to 0 are returned, with just the
                // description and number mapped.
                return UAUConnection.Query<Entity.Models.Ocorrencia>("SELECT Descr_oco, Num_oco FROM Ocorrencia WHERE AtInat_oco = 0", transaction: base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IUsuarios> BuscarUsuarios()
        {
            try
            {
                // Returns full user rows, restricted to those with Status_usr equal to 0.
                return UAUConnection.Query<Entity.Models.Usuarios>("SELECT Usuarios.* FROM Usuarios WHERE Status_usr = 0", transaction: base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Operator counterpart of BuscarIntegracaoConfiguracao: it matches the
        /// 'CFG-NEGATIVACAO-OP' key, applies the same 0-or-1 status rule, and maps to the entity
        /// model instead of the DTO.
        /// </summary>
        public IEnumerable<IIntegracaoConfig> BuscarIntegracaoConfigOperador(byte statusFiltro)
        {
            try
            {
                var sql = new StringBuilder();

                sql.AppendLine("SELECT IntegracaoConfig.*");
                sql.AppendLine("FROM Integracao");
                sql.AppendLine("INNER JOIN IntegracaoConfig");
                sql.AppendLine("  ON Integracao.Num_int = integracaoconfig.Numint_intc");
                sql.AppendLine("WHERE IntegracaoConfig.Configuracao_intc LIKE 'CFG-NEGATIVACAO-OP'");

                if (statusFiltro == 0 || statusFiltro == 1)
                {
                    sql.AppendLine("  AND IntegracaoConfig.Ativo_intc = @StatusFiltro");
                }

                return UAUConnection.Query<Entity.Models.IntegracaoConfig>(sql.ToString(), new { StatusFiltro = statusFiltro }, transaction: base.UAUTransaction);

            }
            catch
            {
                throw;
            }

        }

        public void ExcluirRegistrosAntigos(int[] idsAntigos)
        {
            try
            {
                // Dapper expands IN @ids into one parameter per array element, so [4, 9] becomes
                // IN (@ids1, @ids2); the rows returned by Query are not used.
                UAUConnection.Query<Entity.Models.IntegracaoConfig>("DELETE FROM IntegracaoConfig WHERE Num_intc IN @ids", new { ids = idsAntigos }, transaction: base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns company and work pairs the user is linked to through ObrUsr, matching both the
        /// company and the work code.
        /// </summary>
        public IEnumerable<IEmpresaDto> BuscarEmpreendimentos(int empresa, string usuario)
        {
            try
            {
                var query = new StringBuilder();

                // cod_obr is aliased as obra_emp so it maps onto the DTO property of that name.
                query.AppendLine("SELECT codigo_emp, cod_obr AS obra_emp, descr_obr, desc_emp");
                query.AppendLine("FROM Empresas");
                query.AppendLine("INNER JOIN Obras");
                query.AppendLine("ON Empresa_obr = Codigo_emp");
                query.AppendLine("INNER JOIN ObrUsr");
                query.AppendLine("ON Emp_uo = Empresa_obr");
                query.AppendLine("  AND Obr_uo = cod_obr");
                query.AppendLine("WHERE Usr_uo = @Usuario");

                // An empresa of 0 or below lists works across all of the user's companies.
                if (empresa > 0)
                {
                    query.AppendLine(" AND Emp_uo = @Empresa");
                }

                return UAUConnection.Query<Dto.Models.EmpresaDto>(query.ToString(), new { Empresa = empresa, Usuario = usuario }, transaction: base.UAUTransaction);

            }
            catch
            {
                throw;
            }
        }

        public string BuscarDescricaoObra(string obra)
        {
            try
            {
                var sql = new StringBuilder();

                sql.AppendLine("SELECT descr_obr");
                sql.AppendLine("FROM Obras");
                sql.AppendLine("WHERE cod_obr = @Obra");

                // Returns descr_obr of the first matching work, or null when no work has that
                // code.
                return UAUConnection.QueryFirstOrDefault<string>(sql.ToString(), new { Obra = obra }, transaction: base.UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Finds operator configurations whose Valor_intc text contains the literal
        /// "CodEmpVinculada": marker; the match is textual, so the key with any spacing other than
        /// that exact form is not found.
        /// </summary>
        public IEnumerable<IIntegracaoConfig> BuscarOperadorFormatoAntigo()
        {
            try
            {
                return UAUConnection.Query<Entity.Models.IntegracaoConfig>(
                    "SELECT * FROM IntegracaoConfig WHERE Configuracao_intc LIKE 'CFG-NEGATIVACAO-OP' AND Valor_intc LIKE '%\"CodEmpVinculada\":%'",
                    transaction: base.UAUTransaction
                );
            }
            catch
            {
                throw;
            }
        }

        #endregion
    }
}
