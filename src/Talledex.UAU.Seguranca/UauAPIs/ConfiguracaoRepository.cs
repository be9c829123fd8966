/*
 * Reads and saves the UAU API integration record and its URL and user configuration entries
 * through SQL units of work. The URL and user lookups first call ConsultarIntegracao and return
 * null when no integration exists; otherwise they filter that integration's configurations by key.
 * The CreateNew methods only build objects in memory. GravarIntegracao and GravarConfiguracao copy
 * such objects into service records and write them between Begin and Commit. Each method that
 * touches the database opens and disposes its own unit of work, so calls share no state.
 */
using System;
using System.Collections.Concurrent;
using System.Linq;
using System.Threading.Tasks;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Repositorio;
using static Talledex.UAU.Repositorio.Integracao;

namespace Talledex.UAU.Seguranca.UauAPIs
{
	class ConfiguracaoRepository
	{
		public IntegracaoInfo ConsultarIntegracao()
		{
			using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				var rep = unitOfWork.NewService<IDocumentosDigitaisService>();
				var registroColl = rep.ConsultarIntegracao(new[] { Talledex.UAU.Dal.Contracts.Services.IntegracaoTipos.GetNome_int().UauApi }).ToArray();

				// If more than one record comes back for the UAU API name, this throws instead of
				// picking one; an empty result returns null below.
				if (registroColl != null && registroColl.Length > 1)
				{
					throw new Exception("Existe uma inconsistência no sistema, mais de uma UAU API ativa");
				}

				var record = registroColl?.FirstOrDefault();
				// A null DataAlt_int on the record becomes default(DateTime), that is
				// DateTime.MinValue, in the returned info.
				return record == null
					? null
					: new IntegracaoInfo(record.Num_int, record.Nome_int, record.Descr_int, record.UsrCad_int, record.DataCad_int, record.UsrAlt_int, record.DataAlt_int ?? default(DateTime), record.Ativo_int);
			}
		}

		public IntegracaoConfigInfo ConsultarConfiguracaoApiUrl()
		{
			var integracao = ConsultarIntegracao();
			if (integracao == null)
			{
				return null;
			}

			using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				var rep = unitOfWork.NewService<IDocumentosDigitaisService>();
				// Only the first configuration row whose key equals the URL constant is used; any
				// later rows with the same key are ignored.
				var record = rep.ConsultarConfiguracao(integracao.Num_int).Where(x => x.Configuracao_intc == Constantes.IntegracaoConfig_UauApi_URL).FirstOrDefault();

				return record == null
					? null
					: new IntegracaoConfigInfo(record.Num_intc, record.NumInt_intc, record.Configuracao_intc, record.Valor_intc, record.Ativo_intc);
			}
		}

		public IntegracaoConfigInfo ConsultarConfiguracaoApiUsuario()
		{
			var integracao = ConsultarIntegracao();
			if (integracao == null)
			{
				return null;
			}

			using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				var rep = unitOfWork.NewService<IDocumentosDigitaisService>();
				// Same lookup as the URL method, keyed by the user constant instead.
				var record = rep.ConsultarConfiguracao(integracao.Num_int).Where(x => x.Configuracao_intc == Constantes.IntegracaoConfig_UauApi_Usuario).FirstOrDefault();

				return record == null
					? null
					: new IntegracaoConfigInfo(record.Num_intc, record.NumInt_intc, record.Configuracao_intc, record.Valor_intc, record.Ativo_intc);
			}
		}

		public IntegracaoInfo IntegracaoCreateNew()
		{
			var info = new IntegracaoInfo
			{
				Ativo_int = true
			};
			// These columns are flagged null so that GravarConfiguracao, which checks the flags,
			// does not copy alteration data for a new record.
			info.SetColumnNull("DataAlt_int");
			info.SetColumnNull("UsrAlt_int");
			info.DataCad_int = System.DateTime.Now;
			info.Descr_int = "Definição do uso do sistema para consumo da API";
			info.Nome_int = ChavesIntegracao.UauApi;
			// The creating user is read from the current security context, so that context has to
			// be populated before this is called.
			info.UsrCad_int = Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU;
			return info;
		}

		public IntegracaoConfigInfo IntegracaoConfigApiUrlCreateNew(string enderecoUrl)
		{
			// Num_intc and NumInt_intc keep their default values here, so the entry is not yet
			// linked to any integration row.
			return new IntegracaoConfigInfo
			{
				Ativo_intc = true,
				Configuracao_intc = Constantes.IntegracaoConfig_UauApi_URL,
				Valor_intc = enderecoUrl
			};
		}

		public IntegracaoConfigInfo IntegracaoConfigApiUsuarioCreateNew(string usuario)
		{
			return new IntegracaoConfigInfo
			{
				Ativo_intc = true,
				Configuracao_intc = Constantes.IntegracaoConfig_UauApi_Usuario,
				Valor_intc = usuario
			};
		}

		public void GravarIntegracao(IntegracaoInfo infoIntegracao)
		{
			using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				var rep = unitOfWork.NewService<IDocumentosDigitaisService>();

				var intRecord = rep.IntegracaoCreateNew(infoIntegracao.Nome_int, infoIntegracao.Descr_int);
				intRecord.Ativo_int = infoIntegracao.Ativo_int;
				intRecord.DataCad_int = infoIntegracao.DataCad_int;
				intRecord.Descr_int = infoIntegracao.Descr_int;
				intRecord.Nome_int = infoIntegracao.Nome_int;
				intRecord.Num_int = infoIntegracao.Num_int;
				intRecord.UsrCad_int = infoIntegracao.UsrCad_int;

				unitOfWork.Begin();

				// Num_int decides the operation: a positive value updates the row and stamps the
				// change user and time, while zero or less inserts a new row.
				if (intRecord.Num_int > 0)
				{
					intRecord.DataAlt_int = System.DateTime.Now;
					intRecord.UsrAlt_int = Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU;
					rep.AlterarIntegracao(intRecord);
				}
				else
				{
					// The generated key is written back into the caller's object, so after an
					// insert its Num_int goes from 0 to the new number.
					infoIntegracao.Num_int = (int)rep.InserirIntegracao(intRecord);
				}

				unitOfWork.Commit();
			}
		}

		public void GravarConfiguracao(IntegracaoInfo infoIntegracao, IntegracaoConfigInfo[] infoConfiguracao)
		{
			using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				var repIntegracao = unitOfWork.NewService<IDocumentosDigitaisService>();

				var intRecord = repIntegracao.IntegracaoCreateNew(infoIntegracao.Nome_int, infoIntegracao.Descr_int);
				intRecord.Ativo_int = infoIntegracao.Ativo_int;
				intRecord.DataCad_int = infoIntegracao.DataCad_int;
				intRecord.Descr_int = infoIntegracao.Descr_int;
				intRecord.Nome_int = infoIntegracao.Nome_int;
				intRecord.Num_int = infoIntegracao.Num_int;
				intRecord.UsrCad_int = infoIntegracao.UsrCad_int;
				// Alteration fields are copied only when they are not flagged null, so a record
				// from IntegracaoCreateNew keeps them empty.
				if (!infoIntegracao.IsColumnNull("DataAlt_int"))
				{
					intRecord.DataAlt_int = infoIntegracao.DataAlt_int;
				}
				if (!infoIntegracao.IsColumnNull("UsrAlt_int"))
				{
					intRecord.UsrAlt_int = infoIntegracao.UsrAlt_int;
				}

				var configsIntCollFinal = new ConcurrentBag<IIntegracaoConfig>();

				// Records are built in parallel and collected in a ConcurrentBag, so their order
				// in the array passed on need not match infoConfiguracao. A null array makes
				// Parallel.ForEach throw ArgumentNullException.
				Parallel.ForEach(infoConfiguracao, (config) =>
				{
					var configIntRecord = repIntegracao.IntegracaoConfigCreateNew(config.NumInt_intc, config.Configuracao_intc, config.Valor_intc);
					configIntRecord.Ativo_intc = config.Ativo_intc;
					configIntRecord.Configuracao_intc = config.Configuracao_intc;
					configIntRecord.NumInt_intc = config.NumInt_intc;
					configIntRecord.Num_intc = config.Num_intc;
					configIntRecord.Valor_intc = config.Valor_intc;

					configsIntCollFinal.Add(configIntRecord);
				});

				// The integration and all its configurations are written in a single call inside
				// one Begin and Commit pair.
				unitOfWork.Begin();

				//grava na base de dados as configurações
				repIntegracao.GravarIntegracaoConfiguracao(intRecord, configsIntCollFinal.ToArray());

				unitOfWork.Commit();
			}
		}
	}
}
