/*
 * Manages ConfiguracaoArquivo rows for the transaction handed to the constructor: inserts, updates
 * and deletes go through Insert, InsertBulk, Update and Delete from UauSqlServiceBase, while the
 * two lookups run hand-built SQL through Dapper. ConsultarConfiguracaoArquivo treats out-of-range
 * arguments as "no filter" and builds its WHERE clause from whichever filters remain.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Text;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
	[SqlServerName]
	class ConfiguracaoArquivoService : UauSqlServiceBase, IConfiguracaoArquivoService
	{
		public ConfiguracaoArquivoService(IDbTransaction transaction)
			: base(transaction)
		{
		}

		public IConfiguracaoArquivo ConfiguracaoArquivoCreateNew()
		{
			return new ConfiguracaoArquivo();
		}

		public long InserirConfiguracaoArquivo(IConfiguracaoArquivo obj)
		{
			return Insert(obj);
		}

		public void InserirConfiguracaoArquivo(IConfiguracaoArquivo[] obj)
		{
			InsertBulk(obj, 0);
		}

		public void AlterarConfiguracaoArquivo(IConfiguracaoArquivo obj)
		{
			Update(obj);
		}

		public bool ExcluirConfiguracaoArquivo(IConfiguracaoArquivo obj)
		{
			// Any exception thrown by Delete is swallowed and reported only as false, so the cause
			// is lost to the caller.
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

		public IConfiguracaoArquivo ConsultarConfiguracaoArquivoPorId(long id)
		{
			var query = new StringBuilder();
			query.AppendLine("SELECT *");
			query.AppendLine("FROM ConfiguracaoArquivo");
			query.AppendLine("WHERE Id_cfga = @Id");
			var parametros = new { Id = id };
			// Returns null when no row has the given Id_cfga.
			var retorno = UAUConnection.QueryFirstOrDefault<ConfiguracaoArquivo>(query.ToString(), parametros, UAUTransaction);
			return retorno;
		}

		public IEnumerable<IConfiguracaoArquivo> ConsultarConfiguracaoArquivo(short tipoEstrutura, short tipoArquivo, byte status)
		{
			var query = new StringBuilder();
			query.AppendLine("SELECT *");
			query.AppendLine("FROM ConfiguracaoArquivo");
            // A negative tipoEstrutura or tipoArquivo, such as -1, disables that filter, and
            // whichever condition comes first gets WHERE while later ones get AND.
            if (tipoEstrutura > -1)
            {
                query.AppendLine("WHERE TipoEstrutura_cfga = @TipoEstrutura");
            }
            if (tipoArquivo > -1)
            {
                if (tipoEstrutura > -1)
                {
                    query.Append("AND ");
                }
                else
                {
                    query.Append("WHERE ");
                }
                query.AppendLine("TipoArquivo_cfga = @TipoArquivo");
            }
            // Status 0 or 1 filters on Ativo_cfga and 2 or more returns both; for example
            // tipoEstrutura -1, tipoArquivo 3, status 1 yields "WHERE TipoArquivo_cfga =
            // @TipoArquivo AND Ativo_cfga = @Status".
            if (status < 2)
            {
                if (tipoEstrutura > -1 || tipoArquivo > -1)
                {
                    query.Append("AND ");
                }
                else
                {
                    query.Append("WHERE ");
                }
                query.AppendLine("Ativo_cfga = @Status");
            }
			// All three values are always bound, even when a filter was skipped and the SQL never
			// refers to them.
			var parametros = new { TipoEstrutura = tipoEstrutura, TipoArquivo = tipoArquivo, Status = status };
			var retorno = UAUConnection.Query<ConfiguracaoArquivo>(query.ToString(), parametros, UAUTransaction);
			return retorno;
		}
	}
}
