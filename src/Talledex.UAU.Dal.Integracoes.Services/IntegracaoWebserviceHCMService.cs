/*
 * Reads and writes the IntegracaoWebserviceHCM table, which holds a web service URL, an HCM user
 * and password, an integration ID and change-audit fields. All queries go through Dapper on
 * UAUConnection and enlist the transaction given to the constructor, so every call shares that
 * transaction and the caller decides on commit or rollback. A typical new record comes from
 * ObtenhaInstancia, is filled, and is then passed to SalvarNovo; an existing one is read with
 * ObtenhaPrimeiro and written back with Salvar. ExecuteScriptSincronismo and ExecuteSelectObj run
 * SQL text that the caller builds.
 */
using Dapper;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    [SqlServerName]
    class IntegracaoWebserviceHCMService : UauSqlServiceBase, IIntegracaoWebserviceHCMService
    {
        /// <summary>
        /// The transaction is only handed to the base class; this service neither commits nor
        /// disposes it.
        /// </summary>
        public IntegracaoWebserviceHCMService(IDbTransaction transaction) :
            base(transaction)
        {
        }

        /// <summary>
        /// Returns Dapper's affected-row count, so 0 means no row had that Num_iwh and 1 means one
        /// row was removed.
        /// </summary>
        public int Exclua(int num_iwh)
        {
            return UAUConnection.Execute
            (
                "DELETE FROM IntegracaoWebserviceHCM WHERE Num_iwh = @Num_iwh;",
                new { Num_iwh = num_iwh },
                UAUTransaction
            );
        }

        /// <summary>
        /// Gives an unsaved entity with default values; nothing touches the database until it is
        /// passed to SalvarNovo or Salvar.
        /// </summary>
        public IIntegracaoWebserviceHCM ObtenhaInstancia()
        {
            return new IntegracaoWebserviceHCM();
        }

        public IIntegracaoWebserviceHCM ObtenhaPrimeiro()
        {
            // TOP(1) without ORDER BY lets the server pick which row comes back when the table
            // holds more than one.
            var lst = UAUConnection.Query<IntegracaoWebserviceHCM>
            (
                @"SELECT TOP(1) Num_iwh,
                        UrlWebService_iwh,
	                    UsuarioHCM_iwh,
                        SenhaHCM_iwh,
                        IDIntegracao_iwh,
	                    UsrAlteracao_iwh,
                        DtAlteracao_iwh
                    FROM [IntegracaoWebserviceHCM]",
                null, UAUTransaction
            );
            // An empty table yields null rather than an exception, so callers must check before
            // using the result.
            return lst.Count() > 0 ? lst.AsList()[0] : null;
        }

        /// <summary>
        /// Every parameter is bound as a string, so the script must convert values itself where it
        /// compares them to non-text columns. A duplicate key replaces the earlier value in
        /// DynamicParameters. An empty script, as the de-para builds when no mapped column has a
        /// value, is not run.
        /// </summary>
        public void ExecuteScriptSincronismo(string query, IEnumerable<KeyValuePair<string, string>> parametros)
        {
            if (string.IsNullOrEmpty(query))
                return;

            DynamicParameters param = new DynamicParameters();
            foreach (KeyValuePair<string, string> parametro in parametros)
            {
                param.Add(parametro.Key, parametro.Value);
            }

            UAUConnection.Execute
            (
                query,
                param,
                UAUTransaction
            );
        }

        /// <summary>
        /// The text runs exactly as given, with no parameters; result columns map to T's members by
        /// name, and no rows give an empty list.
        /// </summary>
        public IList<T> ExecuteSelectObj<T>(string query)
        {
            var lst = UAUConnection.Query<T>
            (
                query,
                null, UAUTransaction
            );
            return lst.AsList();
        }
        
        /// <summary>
        /// The row is matched by Num_iwh; if none matches, nothing changes and no error is raised,
        /// since the affected count is discarded.
        /// </summary>
        public void Salvar(IIntegracaoWebserviceHCM instancia)
        {
            UAUConnection.Execute
            (@"UPDATE [IntegracaoWebserviceHCM]
                           SET [UrlWebService_iwh] = @UrlWebService_iwh
                              ,[UsuarioHCM_iwh] = @UsuarioHCM_iwh
                              ,[SenhaHCM_iwh] = @SenhaHCM_iwh
                              ,[IDIntegracao_iwh] = @IDIntegracao_iwh
                              ,[UsrAlteracao_iwh] = @UsrAlteracao_iwh
                              ,[DtAlteracao_iwh] = @DtAlteracao_iwh
                         WHERE Num_iwh = @Num_iwh",
                new
                {
                    instancia.Num_iwh,
                    instancia.UrlWebService_iwh,
                    instancia.UsuarioHCM_iwh,
                    instancia.SenhaHCM_iwh,
                    instancia.IDIntegracao_iwh,
                    instancia.UsrAlteracao_iwh,
                    instancia.DtAlteracao_iwh
                },
                UAUTransaction
            );
        }

        /// <summary>
        /// Num_iwh is not part of the insert, so its value comes from the database side and the
        /// passed instance is not updated with it.
        /// </summary>
        public void SalvarNovo(IIntegracaoWebserviceHCM instancia)
        {
            UAUConnection.Execute
            (@"INSERT INTO IntegracaoWebserviceHCM
                      (
                          UrlWebService_iwh,
                          UsuarioHCM_iwh,
                          SenhaHCM_iwh,
                          IDIntegracao_iwh,
                          UsrAlteracao_iwh, 
                          DtAlteracao_iwh
                      ) VALUES
                      (
                          @UrlWebService_iwh,
                          @UsuarioHCM_iwh,
                          @SenhaHCM_iwh,
                          @IDIntegracao_iwh,
                          @UsrAlteracao_iwh, 
                          @DtAlteracao_iwh
                      )",
                new
                {
                    instancia.UrlWebService_iwh,
                    instancia.UsuarioHCM_iwh,
                    instancia.SenhaHCM_iwh,
                    instancia.IDIntegracao_iwh,
                    instancia.UsrAlteracao_iwh,
                    instancia.DtAlteracao_iwh
                },
                UAUTransaction
            );
        }
    }
}
