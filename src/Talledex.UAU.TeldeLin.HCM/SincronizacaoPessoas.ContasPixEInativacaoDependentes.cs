/*
 * Completes pending dependent records from the web service and removes dependent links. Two
 * methods select the pending entries that have a payment mode (MODPAG) but lack bank-account or
 * PIX fields. They query R036CPJ or R036PIX with the dependent's key and merge the rows back
 * through InsiraDadosConsultaTabelaDep. The inactivation step deletes each dependent link in its
 * own unit of work. It also inactivates the person when no other link references them. Keys that
 * fail are logged and dropped from the caller's dictionary.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.TeldeLin.HCM.Classes;
using System.Xml.Linq;
using Talledex.UAU.Helpers.Extensions;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using Talledex.Utils.Helpers;
using Talledex.UAU.TeldeLin.HCM.Repositories;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Enums;
using Talledex.UAU.TeldeLin.HCM.Descriptions;
using Talledex.UAU.TeldeLin.HCM.HelpersInterface;
using System.Data;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Restrictions;
using Talledex.UAU.TeldeLin.HCM.Descriptions.Nested;
using Talledex.UAU.TeldeLin.HCM.Helpers;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Repositories;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.Db.Integracao;

namespace Talledex.UAU.TeldeLin.HCM
{
	internal partial class SincronizacaoPessoas : SincronizadorHCM, ISincronizacaoPessoas
	{

		/// <summary>
		/// Mutates ListaInsert in place through InsiraDadosConsultaTabelaDep. Entries are skipped
		/// when they have no MODPAG field or already carry a field starting with CODAGE.
		/// </summary>
		private void ConsultaTabelaContaDependente(Dictionary<ChaveDepHCM, integracoesConsultarPendenciasOutOcorrencia> ListaInsert)
		{
			// Sends one query per selected entry, all in a single call. Each query filters on
			// company, collaborator type, registration and dependent code. Inconsistencies
			// reported by the service go to AddLogInconsistenciaPreenchida.
			var respWS = this.Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn()
			{
				consulta = ListaInsert
				.Where(x => x.Value.campo.Any(y => y.nome == "MODPAG") && !x.Value.campo.Any(y => y.nome.StartsWith("CODAGE")))
				.Select(x => new integracoesConsultarTabelasInConsulta()
				{
					tabela = "R036CPJ",
					filtro = new integracoesConsultarTabelasInConsultaFiltro[]{
						new integracoesConsultarTabelasInConsultaFiltro()
						{
							campo = "NUMEMP",
							condicao = "=",
							valor = x.Key.NumEmp
						},
						new integracoesConsultarTabelasInConsultaFiltro()
						{
							campo = "TIPCOL",
							condicao = "=",
							valor = x.Key.TipCol
						},
						new integracoesConsultarTabelasInConsultaFiltro()
						{
							campo = "NUMCAD",
							condicao = "=",
							valor = x.Key.NumCad
						},
						new integracoesConsultarTabelasInConsultaFiltro()
						{
							campo = "CODDEP",
							condicao = "=",
							valor = x.Key.NumDep
						}
					}
				}).ToArray()
			}, x => AddLogInconsistenciaPreenchida(x));
			// A null response leaves ListaInsert unchanged.
			if (respWS != null)
			{
				InsiraDadosConsultaTabelaDep(ListaInsert, respWS, true);
			}
		}

		/// <summary>
		/// Same flow as the account lookup, but against R036PIX. An entry is skipped once it
		/// already holds a field starting with TPCPIX.
		/// </summary>
		private void ConsultaTabelaPixDependente(Dictionary<ChaveDepHCM, integracoesConsultarPendenciasOutOcorrencia> ListaInsert)
		{
			var respWS = this.Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn()
			{
				consulta = ListaInsert
				.Where(x => x.Value.campo.Any(y => y.nome == "MODPAG") && !x.Value.campo.Any(y => y.nome.StartsWith("TPCPIX")))
				.Select(x => new integracoesConsultarTabelasInConsulta()
				{
					tabela = "R036PIX",
					filtro = new integracoesConsultarTabelasInConsultaFiltro[]{
						new integracoesConsultarTabelasInConsultaFiltro()
						{
							campo = "NUMEMP",
							condicao = "=",
							valor = x.Key.NumEmp
						},
						new integracoesConsultarTabelasInConsultaFiltro()
						{
							campo = "TIPCOL",
							condicao = "=",
							valor = x.Key.TipCol
						},
						new integracoesConsultarTabelasInConsultaFiltro()
						{
							campo = "NUMCAD",
							condicao = "=",
							valor = x.Key.NumCad
						},
						new integracoesConsultarTabelasInConsultaFiltro()
						{
							campo = "CODDEP",
							condicao = "=",
							valor = x.Key.NumDep
						}
					}
				}).ToArray()
			}, x => AddLogInconsistenciaPreenchida(x));
			if (respWS != null)
			{
				InsiraDadosConsultaTabelaDep(ListaInsert, respWS, true);
			}
		}

		/// <summary>
		/// Keys whose processing throws are removed from listaDelete. Callers see only the keys
		/// that were handled or had no matching link.
		/// </summary>
		private void ExecutePassoInativacaoDep(Dictionary<ChaveDepHCM, string> listaDelete)
		{
			// Failed keys are collected here and removed after the loop, because a Dictionary
			// cannot be modified while it is being enumerated.
			List<ChaveDepHCM> listaRemoverSelect = new List<ChaveDepHCM>();
			foreach (var item in listaDelete)
			{
				try
				{
					// Each key gets its own unit of work, so a failure on one key does not roll
					// back the others.
					using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
					{
						IPessoasVinculoHCMDepService pessoasVinculoService = uow.NewService<IPessoasVinculoHCMDepService>();
						List<IPessoasVinculoHCMDep> selectPessoaVinculoDep = pessoasVinculoService.ObtenhaCorrespondencias(item.Key.NumEmp, item.Key.TipCol, item.Key.NumCad, item.Key.NumDep);
						if (selectPessoaVinculoDep.Any())
						{
							// Only the first link's person code is used. If it is null, the .Value
							// below throws, and the exception is handled by the catch for this
							// key.
							int? codPes = selectPessoaVinculoDep.FirstOrDefault()?.CodPes_pvhd;
							IIntegracaoWebserviceHCMService service = uow.NewService<IIntegracaoWebserviceHCMService>();
							IPessoaService pessoaService = uow.NewService<IPessoaService>();
							// Counts how many dependent and collaborator links reference the
							// person. For example, a person linked once as a dependent gives 1.
							// The same person also registered as an employee gives 2.
							int countPessoas = service.ExecuteSelectObj<int>(
								string.Format(
									@"select(
                                    (SELECT COUNT(1) FROM PessoasVinculoHCMDep d where d.CodPes_pvhd = {0})
                                    +
                                    (SELECT COUNT(1) FROM PessoasVinculoHCM p where p.CodPes_pvh = {0})
                                    ) ",
									codPes!.Value
								)
							)
							.Single();
							uow.Begin();
							// Inactivates the person only when this link is the only one. With a
							// count of 2, only the link is deleted.
							if (countPessoas == 1 && codPes.HasValue)
								pessoaService.Inative(codPes.Value);

							// The link deletion and any inactivation are committed together.
							pessoasVinculoService.ExcluaVinculo(item.Key.NumEmp, item.Key.TipCol, item.Key.NumCad, item.Key.NumDep);
							uow.Commit();
						}
					}
				}
				catch (Exception ex)
				{
					// The message carries the key and the exception details. The key is then
					// marked for removal so it is excluded from later steps.
					var msg = $"Não foi possível processar as informações da inativação de empresa = {item.Key.NumEmp}, tipo = {GetDescricaoTipoPessoa(item.Key.TipCol)}, código = {item.Key.NumCad}";

					msg += $"\r\n\tErro: {ex.Message} - {ex.Source}";
					if (ex.InnerException is not null)
						msg += $"\r\n\tInnerException: {ex.InnerException.Message}";

					AddLog(msg, true, false, false);
					listaRemoverSelect.Add(item.Key);
				}
			}
			// Removes the failed keys now that enumeration has finished.
			foreach (var chaveRemover in listaRemoverSelect)
			{
				listaDelete.Remove(chaveRemover);
			}
		}
	}
}
