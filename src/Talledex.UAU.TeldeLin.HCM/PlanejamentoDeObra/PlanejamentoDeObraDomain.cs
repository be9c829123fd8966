/*
 * Links construction planning records to HCM job positions. Positions are read from the HCM web
 * service, and planning links are read, stored, changed, deleted and validated through a database
 * service. The constructor builds the web service client only when a configuration exists, so
 * BuscarCargosHcm must handle a null client. Each database method opens its own unit of work and
 * asks it for the planning service, and the write methods wrap the call in Begin and Commit.
 * ValidarPlanejamento checks a new record against the list returned by
 * BuscarPlanejamentoObraParaValidacao.
 */
namespace Talledex.UAU.TeldeLin.HCM.PlanejamentoDeObra
{
	using System.Collections.Generic;
	using System.Linq;
	using System.Text;

	using Talledex.UAU.Dal.Contracts;
	using Talledex.UAU.Dal.Contracts.Services;
	using Talledex.UAU.Dal.Interfaces.Entity;
	using Talledex.UAU.Dal.Entity.Models;
	using Talledex.UAU.Injector.Clientes;
	using Talledex.UAU.Helpers.XML;

	using Interfaces;
	using IntegracaoHCMConfig.Interfaces.WebserviceHCM;
	using System.Xml.Serialization;

	public class PlanejamentoDeObraDomain : IPlanejamentoDeObra
	{
		#region Declaração de Variável Membro
		/// <summary>
		/// Stays null when no web service configuration is found; BuscarCargosHcm checks for this
		/// before each query.
		/// </summary>
		protected Webservice.IWsIntegracaoHCM Webservice;
		/// <summary>
		/// Collects the messages the web service reports during a call. It is shared by the
		/// instance and cleared at the start of each query, so errorLog receives only the current
		/// call's messages.
		/// </summary>
		protected StringBuilder sb = null;

		#endregion

		#region Constructor
		/*--------------------------------------------------------------------------------------------

		Objetivo...:	Classe que agrupa os métodos que interagem com a ferramenta HCM da Senior

		---------------------------------------------------------------------------------------------*/
		public PlanejamentoDeObraDomain()
		{
			sb = new StringBuilder();
			// Busca a configuração do webservice HCM
			var ctrlHCM = FabricaServicos.CriarInstanciaObjeto<ICotroleWebserviceHCM>();
			// Only the first configuration record is used; any others are ignored.
			var configs = ctrlHCM.ObtenhaPrimeiro();
			if (configs != null)
			{
				// Criação de instância webService 
				this.Webservice = FabricaServicos.CriarInstanciaObjeto<Webservice.IWsIntegracaoHCM>(configs.UrlWebService_iwh, configs.UsuarioHCM_iwh, configs.SenhaHCM_iwh, configs.IDIntegracao_iwh);
			}
		}
		#endregion
		public IEnumerable<Dal.Interfaces.Dto.ICargosHCM> BuscarCargosHcm(ref StringBuilder errorLog)
		{
			// Through ref, a caller that passes null gets back a new log holding the messages from
			// this call.
			if (errorLog == null)
			{
				errorLog = new StringBuilder();
			}
			if (Webservice == null)
			{
				errorLog.AppendLine("Configuração de servidor não encontrada, por favor verifique na tela de WebServices");
				return Enumerable.Empty<Dal.Interfaces.Dto.ICargosHCM>();
			}
			var queryRet = new StringBuilder();
			var executado = false;
			// Asks the HCM table R024CAR for three fields per row; the names must match the names
			// read back in the Select below.
			var consulta = new Senior.PendenciasHCM.integracoesConsultarTabelasIn
			{
				consulta = new[]
				{
					new Senior.PendenciasHCM.integracoesConsultarTabelasInConsulta
					{
						tabela="R024CAR",
						campos="ESTCAR,CODCAR,TITRED"
					}
				}
			};

			sb.Clear();
			// The callback runs for each message the service reports, and those messages are
			// copied into errorLog once the call returns.
			var retorno = Webservice.ConsultarTabelas(consulta, x =>
			{
				sb.AppendLine(x);
			});
			errorLog.Append(sb);
			// A null reply and a reply with no occurrences are both reported as no data, with an
			// empty list.
			if (retorno?.ocorrencia == null)
			{
				errorLog.AppendLine("Não foi encontrado nenhum dado");
				return Enumerable.Empty<Dal.Interfaces.Dto.ICargosHCM>();
			}
			if (executado)
			{
				return Enumerable.Empty<Dal.Interfaces.Dto.ICargosHCM>();
			}
			// Flattens every occurrence's results and skips null entries. Each field is picked by
			// name, so a field missing from a row leaves that property null. ToList returns the
			// data as a list.
			return retorno.ocorrencia.Where(x => x?.resultado != null).SelectMany(x => x.resultado).Where(resultado => resultado?.campo != null)
				.Select(resultado => new CargosHCM
				{
					estCar_hcm = resultado.campo.FirstOrDefault(c => c.nome == "ESTCAR")?.valor,
					codCar_hcm = resultado.campo.FirstOrDefault(c => c.nome == "CODCAR")?.valor,
					titRed_hcm = resultado.campo.FirstOrDefault(c => c.nome == "TITRED")?.valor
				}).Cast<Dal.Interfaces.Dto.ICargosHCM>().ToList();
		}
		public bool VerificaSePossuiProcessoDePagamento<T>(T item) where T : class, IInsumosVinculoHCM
		{
			// Read-only query, so no Begin or Commit is used.
			using (var context = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				IPlanejamentoDeObraService serv =
					context.NewService<IPlanejamentoDeObraService>();

				return serv.VerificaSePossuiProcessoDePagamento(item);

			}
		}
		public IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoObra(string usuarioLogado)
		{
			using (var context = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				IPlanejamentoDeObraService serv =
					context.NewService<IPlanejamentoDeObraService>();

				return serv.BuscarPlanejamentoDeObra(usuarioLogado);	
			}
		}
		public IEnumerable<IInsumosVinculoHCM> BuscarPlanejamentoObraParaValidacao(IInsumosVinculoHCM novoInsumo)
		{
			using (var context = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				IPlanejamentoDeObraService serv =
					context.NewService<IPlanejamentoDeObraService>();

				return serv.BuscarPlanejamentoObraParaValidacao(novoInsumo);
			}
		}
		public IEnumerable<IInsumosGeral> BuscarInsumosGeralObraHcm(string usuarioLogado)
		{
			using (var context = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				IPlanejamentoDeObraService serv =
					context.NewService<IPlanejamentoDeObraService>();

				return serv.BuscarInsumosGeralObraHcm(usuarioLogado);
			}
		}
		public IEnumerable<IObras> BuscarObrasPorEmpresa(string usuarioLogado, short? idEmpresa)
		{
			using (var context = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				IPlanejamentoDeObraService serv =
					context.NewService<IPlanejamentoDeObraService>();

				return serv.BuscarObrasPorEmpresa(usuarioLogado, idEmpresa);
			}
		}
		public int DeletePlanejamentoDeObra(int IdInsumosVinculoHCM)
		{
			using (var context = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				IPlanejamentoDeObraService serv =
					context.NewService<IPlanejamentoDeObraService>();

				// Commit is reached only when the service call returns without throwing.
				context.Begin();
				int result =
					serv.DeletePlanejamentoDeObra(IdInsumosVinculoHCM);
				context.Commit();

				return result;
			}
		}
		public int AlterarPlanejamentoDeObra(IInsumosVinculoHCM value, string usuarioLogado)
		{
			using (var context = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				IPlanejamentoDeObraService serv =
					context.NewService<IPlanejamentoDeObraService>();

				// Same pattern as the delete: the change is committed only if the service call
				// completes.
				context.Begin();
				var result = serv.AlterarPlanejamentoDeObra(value, usuarioLogado);
				context.Commit();

				return result;
			}
		}
		/// <summary>
		/// Returns the service's integer result after committing, the same as the other write
		/// methods.
		/// </summary>
		public int GravarPlanejamentoDeObra<T>(T value, string usuarioLogado) where T : class, IInsumosVinculoHCM
		{
			using (var context = UauUnitOfWorkEx.SqlNewUnitOfWork())
			{
				IPlanejamentoDeObraService serv =
					context.NewService<IPlanejamentoDeObraService>();

				context.Begin();
				int result =
					serv.GravarPlanejamentoDeObra(value, usuarioLogado);
				context.Commit();

				return result;
			}
		}
		/// <summary>
		/// Returns an empty string when no conflict is found; otherwise it returns the message for
		/// the first conflicting record.
		/// </summary>
		public string ValidarPlanejamento<T>(T novoPlanejamento) where T : class, IInsumosVinculoHCM
		{
			// The sort decides which conflict is reported first. Numbers are padded to five digits
			// so they order correctly as text: 42 becomes "00042" and sorts before "00100". A null
			// sorts first as "".
			foreach(IInsumosVinculoHCM planejamento in BuscarPlanejamentoObraParaValidacao(novoPlanejamento).OrderBy(p => p.CodCifHCM_ivh)
				.ThenBy(p => p.Empresa_ivh.HasValue ? p.Empresa_ivh.Value.ToString("D5") : "")
				.ThenBy(p => p.Obra_ivh ?? "")
				.ThenBy(p => p.EstCargoHCM_ivh.HasValue ? p.EstCargoHCM_ivh.Value.ToString("D5") : "")
				.ThenBy(p => p.CodCargoHCM_ivh ?? "").ToList())
			{
				// Skips the record with the same Num_ivh, so editing a record does not flag the
				// record itself.
				if(novoPlanejamento.Num_ivh != planejamento.Num_ivh)
				{
					// An exact match on every key and both dates is a duplicate. Nullable keys
					// compare equal when both are null.
					if(planejamento.CodCifHCM_ivh == novoPlanejamento.CodCifHCM_ivh &&
						planejamento.CodInsPL_ivh == novoPlanejamento.CodInsPL_ivh &&
						planejamento.DtInicio_ivh == novoPlanejamento.DtInicio_ivh &&
						planejamento.DtFim_ivh == novoPlanejamento.DtFim_ivh &&
						(planejamento.Empresa_ivh.HasValue ? planejamento.Empresa_ivh.Value : (int?)null) == (novoPlanejamento.Empresa_ivh.HasValue ? novoPlanejamento.Empresa_ivh.Value : (int?)null) &&
						planejamento.Obra_ivh == novoPlanejamento.Obra_ivh &&
						(planejamento.EstCargoHCM_ivh.HasValue ? planejamento.EstCargoHCM_ivh.Value : (int?)null) == (novoPlanejamento.EstCargoHCM_ivh.HasValue ? novoPlanejamento.EstCargoHCM_ivh.Value : (int?)null) &&
						planejamento.CodCargoHCM_ivh == novoPlanejamento.CodCargoHCM_ivh)
					{
						return $"A configuração de campos fornecida já existe com Id {planejamento.Num_ivh}.";
					}
					else if(novoPlanejamento.CodCifHCM_ivh == planejamento.CodCifHCM_ivh &&
						novoPlanejamento.CodInsPL_ivh == planejamento.CodInsPL_ivh &&
						(novoPlanejamento.Empresa_ivh.HasValue ? novoPlanejamento.Empresa_ivh.Value : (int?)null) == (planejamento.Empresa_ivh.HasValue ? planejamento.Empresa_ivh.Value : (int?)null) &&
						novoPlanejamento.Obra_ivh == planejamento.Obra_ivh &&
						(planejamento.EstCargoHCM_ivh.HasValue ? planejamento.EstCargoHCM_ivh.Value : (int?)null) == (novoPlanejamento.EstCargoHCM_ivh.HasValue ? novoPlanejamento.EstCargoHCM_ivh.Value : (int?)null) &&
						planejamento.CodCargoHCM_ivh == novoPlanejamento.CodCargoHCM_ivh)
					{
						// True when the new start falls inside the existing period; an existing
						// record with no end counts as open-ended. Existing days 1 to 10 and new
						// days 5 to 20 give true here, so the start-overlap message is returned.
						bool startDateBetween = planejamento.DtInicio_ivh <= novoPlanejamento.DtInicio_ivh && (!planejamento.DtFim_ivh.HasValue || planejamento.DtFim_ivh >= novoPlanejamento.DtInicio_ivh);
						// True only when the new record has an end that falls inside the existing
						// period.
						bool endDateBetween = (novoPlanejamento.DtFim_ivh.HasValue && (planejamento.DtInicio_ivh <= novoPlanejamento.DtFim_ivh.Value && (!planejamento.DtFim_ivh.HasValue || planejamento.DtFim_ivh.Value >= novoPlanejamento.DtFim_ivh.Value)));
						bool newUndefinedEndOverlapsPlannedUndefinedEnd = false;
						// Catches a new record with no end that begins on or before the existing
						// start, or that begins after an existing record with no end. Example: new
						// open from day 1 and existing days 5 to 10 give true. New open from day
						// 20 and existing days 1 to 10 give no conflict.
						if(!novoPlanejamento.DtFim_ivh.HasValue && ((novoPlanejamento.DtInicio_ivh <= planejamento.DtInicio_ivh && !novoPlanejamento.DtFim_ivh.HasValue) ||
							(planejamento.DtInicio_ivh <= novoPlanejamento.DtInicio_ivh && !planejamento.DtFim_ivh.HasValue)))
						{
							newUndefinedEndOverlapsPlannedUndefinedEnd = true;
						}
						if(startDateBetween && endDateBetween)
						{
							return $"O período do novo planejamento está dentro do período de um planejamento com Id {planejamento.Num_ivh}.";
						}
						else if(startDateBetween)
						{
							return $"A data de início do novo planejamento sobrepõe-se ao período de um planejamento com Id {planejamento.Num_ivh}.";
						}
						else if(endDateBetween)
						{
							return $"A data de fim do novo planejamento sobrepõe-se ao período de um planejamento com Id {planejamento.Num_ivh}.";
						}
						else if(newUndefinedEndOverlapsPlannedUndefinedEnd)
						{
							return $"O novo planejamento tem uma sobreposição de data fim indefinida com um planejamento com Id {planejamento.Num_ivh}.";
						}
						else if(novoPlanejamento.DtFim_ivh.HasValue && novoPlanejamento.DtInicio_ivh <= planejamento.DtInicio_ivh && novoPlanejamento.DtFim_ivh >= planejamento.DtInicio_ivh)
						{
							return $"O período do novo planejamento contém o período de um planejamento com Id {planejamento.Num_ivh}.";
						}
					}
				}
			}
			return "";
		}
		/// <summary>
		/// Lets callers get a new planning entity through its interface, without referring to the
		/// entity model class.
		/// </summary>
		public IInsumosVinculoHCM CreateNew()
		{
			return new InsumosVinculoHCM();
		}
		public IInsumosGeral CreateNewInsumoGeral()
		{
			return new InsumosGeral();
		}
		public IObras CreateNewObras()
		{
			return new Obras();
		}
	}
	/// <summary>
	/// Holds one HCM position row. Each property takes the value of the field with the matching
	/// name, or null when the row lacks that field.
	/// </summary>
	internal class CargosHCM : Dal.Interfaces.Dto.ICargosHCM
	{
		public string estCar_hcm { get; set; }

		public string codCar_hcm { get; set; }

		public string titRed_hcm { get; set; }
	}
}
