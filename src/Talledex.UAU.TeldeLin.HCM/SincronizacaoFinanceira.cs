/*
 * Pulls pending financial items from the HCM web service, writes them into UAU and confirms them
 * back to HCM. Sincronizar keeps only configured companies and reads the pending queue (R047PEN),
 * dropping companies and branches that have no configuration. It then loads the matching table
 * rows and apportionment rows (R047PER) and passes both to ExecutePassoSincronizacaoFinanceira.
 * That method groups rows by company and then by lot (IDPROC plus NUMEMP), inserts or updates each
 * lot through de-para mappings inside one unit of work, and commits only when ConfirmaPendencias
 * succeeds. The three list fields are filled in Sincronizar and read by the later methods, so
 * those methods depend on running inside it; titles are confirmed through ConfirmaTitulos after
 * each company and on each normal exit once the queue has been read.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using Talledex.UAU.TeldeLin.Senior.TitulosHCM;
using integracoesConfirmarPendenciasInPendencia = Talledex.UAU.TeldeLin.Senior.PendenciasHCM.integracoesConfirmarPendenciasInPendencia;
using integracoesConsultarTabelasIn = Talledex.UAU.TeldeLin.Senior.PendenciasHCM.integracoesConsultarTabelasIn;
using integracoesConsultarTabelasInConsulta = Talledex.UAU.TeldeLin.Senior.PendenciasHCM.integracoesConsultarTabelasInConsulta;
using integracoesConsultarTabelasInConsultaFiltro = Talledex.UAU.TeldeLin.Senior.PendenciasHCM.integracoesConsultarTabelasInConsultaFiltro;
using Talledex.UAU.TeldeLin.HCM.DicionarioDePara;
using Talledex.UAU.TeldeLin.HCM.Webservice;

namespace Talledex.UAU.TeldeLin.HCM
{
	/// <summary>
	/// Each Sincronizar call overwrites the three list fields, so an instance carries the state of
	/// one run at a time.
	/// </summary>
	class SincronizacaoFinanceira : SincronizadorHCM, ISincronizacaoFinanceira
	{
		/// <summary>
		/// Queue entries from GetPendencias, each a field-name to value map plus the "id" key;
		/// after pruning to configured companies, CriaConsultaPendencia and ConfirmaPendencias read
		/// it to build queries and to collect the ids of a lot.
		/// </summary>
		List<Dictionary<string, string>> _empresasPendencia;
		/// <summary>
		/// Rows returned by the R047PEN table queries; lots with an unconfigured branch or a failed
		/// import are removed from it, and ConfirmaPendencias only finds ids for lots still
		/// present.
		/// </summary>
		List<Dictionary<string, string>> _dadosTabelaPendencia;
		/// <summary>
		/// Configurations with both HCM company and branch set, narrowed to _EmpresasSelecionadas
		/// when that list is not empty.
		/// </summary>
		List<IIntegracaoEmpresaFilialHCM> _empresasConfiguradas;

		protected override byte TipoSincronismo
		{
			get { return 1; }
		}

		/// <summary>
		/// The optional company list goes to the base; when no company is selected, the filter in
		/// Sincronizar keeps every configured company.
		/// </summary>
		public SincronizacaoFinanceira(IEnumerable<short> listaEmpresas = null) : base(listaEmpresas) { }

		public override void Sincronizar(string usuario)
		{
			try
			{
				// Stored so IncluaValoresPendencia and IncluaValoresPendenciaRateio can stamp the
				// user on the rows they prepare.
				usrAtual = usuario;

				// Obter empresas configuradas
				AddLog("Buscando empresas cadastradas", false, false, false);
				// Example: with _EmpresasSelecionadas = {3}, a configuration for HCM company 3,
				// branch 1 is kept, one for company 5 is dropped, and any configuration missing
				// its HCM company or branch is dropped as well.
				_empresasConfiguradas = ListaEmpresasConfiguradasCompleto().Where(x => x.EmpresaHCM_iefh != null && x.FilialHCM_iefh != null && (!_EmpresasSelecionadas.Any() || _EmpresasSelecionadas.Any(y => y == x.EmpresaHCM_iefh.Value))).ToList();
				// Returns before any HCM call, so on this path no titles are confirmed either.
				if (_empresasConfiguradas.Count == 0) { AddLog("Nenhuma empresa configurada para integração", true, false, false); return; }

				// Consultar pendências no HCM
				_empresasPendencia = GetPendencias().Where(x => x.ContainsKey("NUMEMP")).ToList();
				// GetPendencias also returns an empty list when the query fails, so a failed read
				// and an empty queue both end here; titles from earlier runs are still confirmed.
				if (_empresasPendencia.Count == 0) { AddLog("Não foi encontrada nenhuma pendência para integração", false, false, false); ConfirmaTitulosOutrasEmpresas(); return; }

				// Verificar pendências de empresas não configuradas para integração
				var empresasNaoConfiguradas = _empresasPendencia.Where(x => !_empresasConfiguradas.Exists(y => y.EmpresaHCM_iefh.ToString() == x["NUMEMP"])).ToList();
				// One warning per distinct company number, even when that company has several
				// queue entries.
				foreach (string item in empresasNaoConfiguradas.Select(x => x["NUMEMP"]).Distinct())
				{
					AddLog($"A empresa HCM número: {item} possui pendência, mas não está selecionada para integrar!", true, false, true);
				}

				// Every entry of those companies is removed, so they are not counted, queried or
				// confirmed and remain pending in HCM.
				_empresasPendencia.RemoveAll(x => empresasNaoConfiguradas.Exists(y => y["NUMEMP"] == x["NUMEMP"]));

				// Popular dados dos totalizadores - pendência
				foreach (var empresa in _empresasPendencia.GroupBy(x => x["NUMEMP"]))
				{
					// The counter is the number of queue entries per company; for example company
					// "3" with four entries adds 4. A non-numeric NUMEMP makes Int32.Parse throw,
					// which ends the run.
					AdicioneTotalizador(Int32.Parse(empresa.Key), empresa.Count());
				}

				if (_empresasPendencia.Count == 0) { AddLog("Nenhuma pendência para integrar", false, false, false); ConfirmaTitulosOutrasEmpresas(); return; }

				// Consulta dados no HCM
				AddLog("Consultando tabela de pendências", false, false, false);
				// Must run after the pruning above, because CriaConsultaPendencia builds one query
				// per lot from _empresasPendencia.
				_dadosTabelaPendencia = GetTabelaPendencias();

				// Verifica se possui filial cadastrada para os lotes encontrados na consulta da tabela de pendências
				AddLog($"Verificando empresas e filiais das pendências", false, false, false);
				// A row passes only when its NUMEMP and CODFIL strings equal the string forms of a
				// configured company and branch.
				var pendSemFilial = _dadosTabelaPendencia.Where(x => !_empresasConfiguradas.Exists(y => y.EmpresaHCM_iefh.ToString() == x["NUMEMP"] && y.FilialHCM_iefh.ToString() == x["CODFIL"])).ToList();
				// Yields each distinct (company, IDPROC) lot having at least one row without a
				// branch; the whole lot is skipped, not only those rows.
				foreach (var item in _dadosTabelaPendencia.Where(x => pendSemFilial.Exists(y => y["IDPROC"] == x["IDPROC"] && y["NUMEMP"] == x["NUMEMP"])).Select(x => new { Empresa = x["NUMEMP"], CodFil = x["CODFIL"], IdProc = x["IDPROC"] }).ToList().Select(x => new { x.Empresa, x.IdProc }).Distinct())
				{
					// EmpresaExecucao holds this company while the lot is logged and counted, and
					// is reset to null afterwards.
					EmpresaExecucao = Int16.Parse(item.Empresa);
					// Example: lot 12 of company 3 with rows for unconfigured branches 7 and 9
					// logs "Filiais não encontradas: 7, 9".
					string filiais = "\r\n\tFiliais não encontradas: " + String.Join(", ", pendSemFilial.Where(x => x["NUMEMP"] == item.Empresa && x["IDPROC"] == item.IdProc).Select(x => x["CODFIL"]).Distinct());
					AddLog($"O lote IDPROC = {item.IdProc} da empresa {item.Empresa} não será sincronizado pois uma de suas pendencias não possui filial cadastrada no UAU.{filiais}", false, false, false);
					// Removed rows are left out of the rate query, the import and the
					// confirmation, so the lot stays pending in HCM.
					_dadosTabelaPendencia.RemoveAll(x => item.Empresa == x["NUMEMP"] && item.IdProc == x["IDPROC"]);
					// One failure is counted per lot, not per row.
					AdicioneContador(Int32.Parse(item.Empresa), false, 1);
					EmpresaExecucao = null;
				}

				if (_dadosTabelaPendencia.Count == 0) { AddLog("Nenhuma pendência para integrar", true, false, false); ConfirmaTitulosOutrasEmpresas(); return; }

				// Consultar rateios no HCM
				AddLog("Consultando rateios", false, false, false);
				// CriaConsultaRateio reads the pruned _dadosTabelaPendencia, so rate rows are
				// fetched only for lots that can be imported.
				var _dadosTabelaRateio = GetTabelaRateios();
				
				if (_dadosTabelaPendencia.Count == 0)
				{
					AddLog("Nenhum dado encontrado na consulta da tabela de pendências", true, false, false); 
					ConfirmaTitulosOutrasEmpresas(); 
					return;
				}

				// The list passed is the field itself, so lots the import removes from it also
				// disappear for ConfirmaPendencias.
				ExecutePassoSincronizacaoFinanceira(_dadosTabelaPendencia, _dadosTabelaRateio);
				// Runs after the per-company title confirmations done inside the import.
				ConfirmaTitulosOutrasEmpresas();
				AddLog("Integração finalizada!", false, false, false);
			}
			catch
			{
				throw;
			}
		}

		/// <summary>
		/// Executa confirmação de pendências não selecionadas/configuradas para outras empresas
		/// </summary>
		void ConfirmaTitulosOutrasEmpresas()
		{
			// A new service instance is taken from the factory on each call.
			IPendenciaFinanceira _pendenciaFinanceira = FabricaServicos.CriarInstanciaObjeto<IPendenciaFinanceira>();
			AddLog("Realizando confirmação de titulos HCM já sincronizados", false, false, false);
			var pendTituloGeral = _pendenciaFinanceira.ObtemPendenciasHCMTituloGeral();
			// Each returned item needs a due date, since Value is read; it is formatted as
			// dd/MM/yyyy, the format ConfirmaTitulos parses back.
			if (pendTituloGeral != null && pendTituloGeral.Any()) { ConfirmaTitulos(erroLog, Webservice, pendTituloGeral.Select(x => (NumTit_pfh: x.NumTit_pfh, EmpresaHCM_pfh: x.EmpresaHCM_pfh.ToString(), VncTit_pfh: x.VncTit_pfh.Value.ToString("dd/MM/yyyy"), TipTit_pfh: x.TipTit_pfh))); }
		}

		#region Métodos HCM

		/// <summary>
		/// Método que consulta as pendências no HCM
		/// </summary>
		/// <returns></returns>
		List<Dictionary<string, string>> GetPendencias()
		{
			try
			{
				// Reads the R047PEN pending queue; errors reported by the service are collected
				// through erroLog.
				var tabelaRetorno = Webservice.ConsultarPendencias("R047PEN", "", ref erroLog);
				// Each occurrence's fields become a map keyed by field name, with the occurrence
				// id stored under "id"; a repeated field name makes ToDictionary throw, and the
				// catch then returns an empty list.
				return tabelaRetorno?.ocorrencia?.Select(x =>
				{
					var dicionario = x?.campo?.ToDictionary(y => y.nome, y => y.valor);
					if (dicionario != null) dicionario["id"] = x.id;
					return dicionario;
				}).ToList() ?? new List<Dictionary<string, string>>();
			}
			catch (Exception ex)
			{
				// The log carries message, source and inner message; the empty list returned makes
				// Sincronizar stop as if nothing were pending.
				AddLog($"Ocorreu um erro inesperado na leitura de dados da consulta de pendências. Erro: {ex.Message + " - " + ex.Source + (ex.InnerException != null ? "\r\n\tInnerException: " + ex.InnerException.Message : String.Empty)}", true, false, false);
				return new List<Dictionary<string, string>>();
			}
		}

		/// <summary>
		/// Método que confirma as pendências no HCM
		/// </summary>
		/// <param name="idproc"></param>
		/// <param name="numemp"></param>
		/// <returns></returns>
		bool ConfirmaPendencias(string idproc, string numemp)
		{
			// Collects the "id" of each queue entry whose IDPROC and NUMEMP equal the arguments,
			// provided a table row of that lot is still present; for idproc "12" and numemp "3"
			// with two queue entries, two ids result, while a removed lot yields none.
			var idPendencias = _empresasPendencia.Where(x => _dadosTabelaPendencia.Exists(y => y.ContainsKey("IDPROC") && y["IDPROC"].Equals(x["IDPROC"]) && y["IDPROC"] == idproc && y.ContainsKey("NUMEMP") && y["NUMEMP"].Equals(x["NUMEMP"]) && y["NUMEMP"] == numemp)).Select(x => x["id"]).ToList();
			// False makes the caller abort the lot's unit of work.
			if (idPendencias.Count == 0) { return false; }

			AddLog($"Confirmando pendência - IDPROC {idproc} | Empresa HCM {numemp}", false, false, false);

			// Every id of the lot goes out in one call with status "C".
			var ws = Webservice.ConfirmarPendencias(idPendencias.Select(x => new integracoesConfirmarPendenciasInPendencia() { id = x, status = "C" }).ToArray(), ref erroLog);
			// The lot is kept when at least one of its ids was not rejected with status "E",
			// whether or not the reply lists the accepted ids.
			if (String.IsNullOrWhiteSpace(ws.erroExecucao) && idPendencias.Any(id => ws.pendencia == null || !ws.pendencia.Any(x => x.id == id && x.status == "E")))
			{
				// Atualiza totalizador
				AdicioneContador(Int32.Parse(numemp), true, idPendencias.Count);
				// The success counter grows by the number of ids sent, for example 2 for a lot
				// with two queue entries.
				return true;
			}

			return false;
		}

		#region Consulta tabela de pendências

		/// <summary>
		/// Método que consulta a tabela de pendências no HCM
		/// </summary>
		/// <returns></returns>
		List<Dictionary<string, string>> GetTabelaPendencias()
		{
			try
			{
				// One query is built per distinct IDPROC and NUMEMP pair of the pending items.
				var tabelaRetorno = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn() { consulta = this.CriaConsultaPendencia() }, x => AddLogInconsistenciaPreenchida(x)).ocorrencia;
				// Results of all queries are flattened into one list of rows; occurrences without
				// a result are skipped.
				return tabelaRetorno
					?.Where(x => x.resultado != null)
					.SelectMany(x => x.resultado)
					.Select(x => x?.campo?.ToDictionary(y => y.nome, y => y.valor)).ToList() ?? new List<Dictionary<string, string>>();
			}
			catch (Exception ex)
			{
				// An empty list here makes Sincronizar stop with "Nenhuma pendência para
				// integrar".
				AddLog($"Ocorreu um erro inesperado na leitura de dados da tabela de pendências. Erro: {ex.Message + " - " + ex.Source + (ex.InnerException != null ? "\r\n\tInnerException: " + ex.InnerException.Message : String.Empty)}", true, false, false);
				return new List<Dictionary<string, string>>();
			}
		}
		#endregion

		#region Consulta tabela de rateios

		/// <summary>
		/// Método que consulta a tabela de rateios no HCM
		/// </summary>
		/// <returns></returns>
		List<Dictionary<string, string>> GetTabelaRateios()
		{
			try
			{
				// Built from _dadosTabelaPendencia, so it must run after lots without a branch
				// were removed from it.
				var tabelaRetorno = Webservice.ConsultarTabelas(new integracoesConsultarTabelasIn() { consulta = this.CriaConsultaRateio(_dadosTabelaPendencia) }, x => AddLogInconsistenciaPreenchida(x)).ocorrencia;
				return tabelaRetorno
					?.Where(x => x.resultado != null)
					.SelectMany(x => x?.resultado)
					.Select(x => x?.campo?.ToDictionary(y => y.nome, y => y.valor))
					.ToList() ?? new List<Dictionary<string, string>>();
			}
			catch (Exception ex)
			{
				// On failure no rate rows exist, so the import still runs and writes pending
				// records without rates.
				AddLog($"Ocorreu um erro inesperado na leitura de dados da tabela de rateios.\n\t Erro: {ex.Message + " - " + ex.Source + (ex.InnerException != null ? "\r\n\tInnerException: " + ex.InnerException.Message : String.Empty)}", true, false, false);
				return new List<Dictionary<string, string>>();
			}
		}
		#endregion

		#region Critérios de consulta

		/// <summary>
		/// Criar array com todas as consultas para a tabela R047PEN
		/// </summary>
		/// <returns></returns>
		integracoesConsultarTabelasInConsulta[] CriaConsultaPendencia()
		{
			List<integracoesConsultarTabelasInConsulta> criterioConsulta = new List<integracoesConsultarTabelasInConsulta>();
			// Takes the first entry of each (IDPROC, NUMEMP) group; entries for lots (12,3),
			// (12,3) and (13,3) give two queries.
			foreach (var pendencia in _empresasPendencia.GroupBy(x => new { IDPROC = x["IDPROC"], NUMEMP = x["NUMEMP"] }).Select(x => x.First()))
			{
				var consulta = new integracoesConsultarTabelasInConsulta()
				{
					tabela = "R047PEN",
					filtro = CriaFiltro((campo: "IDPROC", valor: pendencia["IDPROC"]),
										(campo: "NUMEMP", valor: pendencia["NUMEMP"]))
				};
				criterioConsulta.Add(consulta);
			}
			return criterioConsulta.ToArray();
		}

		/// <summary>
		/// Criar array com todas as consultas para a tabela R047PER
		/// </summary>
		/// <returns></returns>
		integracoesConsultarTabelasInConsulta[] CriaConsultaRateio(List<Dictionary<string, string>> pendencias)
		{
			List<integracoesConsultarTabelasInConsulta> criterioConsulta = new List<integracoesConsultarTabelasInConsulta>();
			// Rows with an empty or null NUMTIT are skipped; a row without that key makes the
			// indexer throw.
			foreach (var item in pendencias.Where(dict => !String.IsNullOrEmpty(dict["NUMTIT"])))
			{
				// Six equality filters tie each rate query to one title; the import later also
				// compares DHIPEN after both sides have commas replaced.
				var consulta = new integracoesConsultarTabelasInConsulta()
				{
					tabela = "R047PER",
					filtro = CriaFiltro((campo: "NUMTIT", valor: item["NUMTIT"]),
										(campo: "NUMEMP", valor: item["NUMEMP"]),
										(campo: "DHIPEN", valor: item["DHIPEN"]),
										(campo: "CODFIL", valor: item["CODFIL"]),
										(campo: "TIPTIT", valor: item["TIPTIT"]),
										(campo: "CODFOR", valor: item["CODFOR"]))
				};
				criterioConsulta.Add(consulta);
			}
			return criterioConsulta.ToArray();
		}

		/// <summary>
		/// Recebe qualquer quantidade de itens campo/valor e retorna uma array contendo o filtro para consulta no HCM
		/// </summary>
		/// <param name="filtros">array dos "campo/valor"</param>
		/// <returns></returns>
		integracoesConsultarTabelasInConsultaFiltro[] CriaFiltro(params (string campo, string valor)[] filtros)
		{
			// Every pair becomes an equality filter in the order given; no pairs give an empty
			// array.
			List<integracoesConsultarTabelasInConsultaFiltro> filtro = new List<integracoesConsultarTabelasInConsultaFiltro>();
			foreach (var tupla in filtros)
			{
				filtro.Add(new integracoesConsultarTabelasInConsultaFiltro() { campo = tupla.campo, condicao = "=", valor = tupla.valor });
			}
			return filtro.ToArray();
		}

		#endregion

		#endregion

		#region Execução integração

		/// <summary>
		/// Método que executar todo o passo da sincronização financeira, das pendencias e rateios, tanto da selecão do dicionário (de-para), inserção e deleção com base nos dados do HCM.
		/// </summary>
		/// <param name="listaPendencias"></param> Recebe os dados da pendencias e rateios obtidos no HCM
		/// <param name="listaRateios"></param>
		void ExecutePassoSincronizacaoFinanceira(List<Dictionary<string, string>> listaPendencias, List<Dictionary<string, string>> listaRateios)
		{
			try
			{
				// The pending mapping uses "Num_pfh" and the rate mapping "Num_pfhr" as their key
				// names.
				var deParaPendencia = new DeHcmParaUau("Num_pfh");
				var deParaRateio = new DeHcmParaUau("Num_pfhr");
				// Both mappings are configured before any ExecutarScript call in the loop below.
				ConfiguracaoDeParaHcm.ConfigurePendenciaFinanceira(deParaPendencia);
				ConfiguracaoDeParaHcm.ConfigurePendenciaFinanceiraRateio(deParaRateio);

				// Execução por empresa
				foreach (var lotePorEmpresa in listaPendencias.GroupBy(x => x["NUMEMP"]))
				{
					// Controle para não buscar pendências financeiras referente a empresa
					EmpresaExecucao = Int16.Parse(lotePorEmpresa.Key);

					// Execução por idproc por empresa
					foreach (var loteAgrupado in lotePorEmpresa.GroupBy(x => new { IDPROC = x["IDPROC"], NUMEMP = x["NUMEMP"] }))
					{
						// One unit of work per lot, so each lot commits or rolls back on its own.
						using (IUauSqlUnitOfWork udt = UauUnitOfWorkEx.SqlNewUnitOfWork())
						{
							udt.Begin();
							bool lotePendenteUau = false;

							// Existing UAU records are looked up for every row of the lot before
							// any row is written; a parse error here is outside the per-row try
							// and ends the run.
							var pendenciasExistentes = loteAgrupado.SelectMany(x => VerificaSeExisteRegistroEPendencia(x, udt)).ToList();

							foreach (var pendencia in loteAgrupado)
							{
								try
								{
									// Commas become dots, so "1234,56" is stored as "1234.56".
									if (pendencia.ContainsKey("DHIPEN")) pendencia["DHIPEN"] = pendencia["DHIPEN"].Replace(',', '.');
									if (pendencia.ContainsKey("VALTIT")) pendencia["VALTIT"] = pendencia["VALTIT"].Replace(',', '.');

									var idPendenciaExistente = 0;

									var filial = _empresasConfiguradas.FirstOrDefault(x => x.EmpresaHCM_iefh == Int32.Parse(pendencia["NUMEMP"]) && x.FilialHCM_iefh == Int32.Parse(pendencia["CODFIL"]));
									
									if (filial == null)
									{
										// Abort and break end the lot; lotePendenteUau skips
										// confirmation, so the lot stays pending in HCM.
										udt.Abort();
										var idProc = pendencia["IDPROC"];
										var numTit = pendencia["NUMTIT"];
										var numEmp = pendencia["NUMEMP"];
										var codFil = pendencia["CODFIL"];
										// The whole lot is removed from the shared list, so
										// ConfirmaPendencias finds no rows for it.
										listaPendencias.RemoveAll(x => x["IDPROC"] == idProc && x["NUMEMP"] == numEmp);
										lotePendenteUau = true;
										AddLog($"O id do processo: {idProc}, número do título: {numTit}, empresa: {numEmp}, filial: {codFil} não será sincronizado, pois não possui configuração de integração para a empresa/filial.", true, false, false);
										AdicioneContador(Int32.Parse(numEmp), false, 1);
										break;
									}
									else
									{
										// Adds the user, date, configuration, company and status
										// keys before the row is written.
										IncluaValoresPendencia(pendencia, filial);
										// Finds the UAU record whose seven key fields equal this
										// row's; 0 when none matches.
										idPendenciaExistente =  pendenciasExistentes.Where(x => x.CodFil == Int32.Parse(pendencia["CODFIL"]) && x.CodCif == Int16.Parse(pendencia["CODCIF"]) && x.TipCol == Int16.Parse(pendencia["TIPCOL"]) && x.NumCad == Int32.Parse(pendencia["NUMCAD"]) && x.CodCal == Int32.Parse(pendencia["CODCAL"]) && x.IniFer == DateTime.ParseExact(pendencia["INIFER"], "dd/MM/yyyy", CultureInfo.InvariantCulture) && x.DatDem == DateTime.ParseExact(pendencia["DATDEM"], "dd/MM/yyyy", CultureInfo.InvariantCulture)).Select(x => x.NumPfh).FirstOrDefault();

										// Pendencia já faturada, não inserir
										if (pendenciasExistentes != null && pendenciasExistentes.Any())
										{
											// Checked against every existing record of the lot, so
											// a single record with a group blocks the whole lot.
											if (pendenciasExistentes.Exists(x => x.GrupoPfhp != null && x.GrupoPfhp.Value > 0) || pendenciasExistentes.Exists(x => x.GrupoPfhpRateio != null && x.GrupoPfhpRateio.Value > 0))
											{
												StringBuilder sbGrupoGerado = new StringBuilder();
												sbGrupoGerado.AppendLine($"O lote com id do processo: {pendencia["IDPROC"]} e empresa:{pendencia["NUMEMP"]}, possui pendência ou rateio com grupo gerado no ERP UAU. Portanto a lista abaixo de pendência não pode ser sincronizada, verifique:");
												sbGrupoGerado.AppendLine("  Tipo Cad  |  Num. Cad  |  Cod. CIF  |  CodCal  |  Nº título no UAU  |  Rateio  |  Grupo gerado");

												foreach (var pend in pendenciasExistentes.Where(x => (x.GrupoPfhp != null && x.GrupoPfhp.Value > 0) || (x.GrupoPfhpRateio != null && x.GrupoPfhpRateio.Value > 0)))
												{
													// The "Rateio" column shows "Não" when the group
													// belongs to the pending record itself and "Sim"
													// when only its rate has one.
													sbGrupoGerado.AppendLine($"  {pend.TipCol, 8}  |  {pend.NumCad, 8}  |  {pend.CodCif, 8}  |  {pend.CodCal, 6}  |  {pend.NumTit_pfh, 16}  |  {(pend.GrupoPfhp != null && pend.GrupoPfhp > 0 ? "Não" : "Sim"), 6}  |  {(pend.GrupoPfhp != null && pend.GrupoPfhp > 0 ? pend.GrupoPfhp.ToString() : (pend.GrupoPfhpRateio != null ? pend.GrupoPfhpRateio.Value.ToString() : "0")), 12}");
												}

												AddLog(sbGrupoGerado.ToString(), true, false, false);
												// lotePendenteUau stays false here, but after this
												// removal ConfirmaPendencias finds no ids and
												// returns false, so the lot is aborted.
												listaPendencias.RemoveAll(x => x["IDPROC"] == pendencia["IDPROC"] && x["NUMEMP"] == pendencia["NUMEMP"]);
												AdicioneContador(Int32.Parse(pendencia["NUMEMP"]), false, 1);
												break;
											}
											else if (pendenciasExistentes.Exists(x => x.NumPfh > 0))
											{
												// Any existing record with a payment process blocks
												// the lot.
												if (pendenciasExistentes.Exists(x => x.ProcGerado != null && x.ProcGerado.Value != 0))
												{
													StringBuilder sbPgtoGerado = new StringBuilder();
													sbPgtoGerado.AppendLine($"O lote com id do processo: {pendencia["IDPROC"]} e empresa:{pendencia["NUMEMP"]}, possui pendência com processo de pagamento gerado no ERP UAU. Portanto a lista abaixo de pendência não pode ser sincronizada, verifique:");
													sbPgtoGerado.AppendLine("  Tipo Cad  |  Num. Cad  |  Cod. CIF  |  CodCal  |  Nº título no HCM  |  Nº título no UAU  |  Emp. proc.  |  Obr. proc.  |  Proc. pagto. gerado");

													foreach (var pend in pendenciasExistentes.Where(x => x.ProcGerado != null && x.ProcGerado.Value != 0))
													{
														// Finds the HCM title number by matching the
														// existing record back to its row in string form.
														var numTitHcm = loteAgrupado.FirstOrDefault(x => x["CODFIL"] == pend.CodFil.ToString() && x["CODCIF"] == pend.CodCif.ToString() && x["TIPCOL"] == pend.TipCol.ToString() && x["NUMCAD"] == pend.NumCad.ToString() && x["CODCAL"] == pend.CodCal.ToString() && x["INIFER"] == pend.IniFer.ToString("dd/MM/yyyy") && x["DATDEM"] == pend.DatDem.ToString("dd/MM/yyyy"))["NUMTIT"];
														sbPgtoGerado.AppendLine($"  {pend.TipCol, 8}  |  {pend.NumCad, 8}  |  {pend.CodCif, 8}  |  {pend.CodCal, 6}  |  {numTitHcm, 16}  |  {pend.NumTit_pfh, 16}  |  {pend.EmpresaProc, 10}  |  {pend.ObraProc, 10}  |  {pend.ProcGerado, 10}");
													}

													AddLog(sbPgtoGerado.ToString(), true, false, false);
													// As with the group case, the removal makes the
													// later confirmation fail, so the lot is aborted.
													listaPendencias.RemoveAll(x => x["IDPROC"] == pendencia["IDPROC"] && x["NUMEMP"] == pendencia["NUMEMP"]);
													AdicioneContador(Int32.Parse(pendencia["NUMEMP"]), false, 1);
													break;
												}
												else if (pendenciasExistentes.Exists(x => x.NumPfh > 0) && (pendenciasExistentes.Exists(x => x.ProcGerado == null || (x.ProcGerado != null && x.ProcGerado.Value == 0))) && idPendenciaExistente > 0)
												{
													// Update path: the record's old rate rows are
													// deleted first so the rate rows inserted below
													// replace them, and Num_pfh is added so the
													// alteration targets that record.
													DeletaRateio(idPendenciaExistente, udt);
													IncluaValoresAtualizarPendencia(pendencia, idPendenciaExistente);
													deParaPendencia.ExecutarScriptAlteracao(pendencia, udt);
												}
												else
												{
													// The lot has existing records but none matching
													// this row, so the row is inserted as new.
													deParaPendencia.ExecutarScriptInsert(pendencia, udt);
												}
											}
										}
										else
										{
											// No existing records for the lot, so every row is
											// inserted.
											deParaPendencia.ExecutarScriptInsert(pendencia, udt);
										}
									}
									
									// Rate rows of the same title, company, branch, title type and
									// supplier.
									foreach (var rateio in listaRateios.Where(x => x["NUMTIT"] == pendencia["NUMTIT"] && x["NUMEMP"] == pendencia["NUMEMP"] && x["CODFIL"] == pendencia["CODFIL"] && x["TIPTIT"] == pendencia["TIPTIT"] && x["CODFOR"] == pendencia["CODFOR"]))
									{
										// Rate rows are normalized in place; one whose DHIPEN
										// differs from the row's normalized DHIPEN is skipped.
										if (rateio.ContainsKey("DHIPEN")) { rateio["DHIPEN"] = rateio["DHIPEN"].Replace(',', '.'); if (pendencia.ContainsKey("DHIPEN") && rateio["DHIPEN"] != pendencia["DHIPEN"]) continue; }
										if (rateio.ContainsKey("VALRAT")) rateio["VALRAT"] = rateio["VALRAT"].Replace(',', '.');

										// With idPendenciaExistente 0, the record id is read
										// through the same unit of work, so the record inserted
										// just above can be found.
										IncluaValoresPendenciaRateio(rateio, idPendenciaExistente, udt);
										deParaRateio.ExecutarScriptInsert(rateio, udt);
									}
								}
								catch (Exception ex2)
								{
									// Any error aborts the lot, removes it from the shared list
									// and sets lotePendenteUau so no confirmation is sent.
									udt.Abort();									
									var idProc = pendencia["IDPROC"];
									var numTit = pendencia["NUMTIT"];
									var numEmp = pendencia["NUMEMP"];
									listaPendencias.RemoveAll(x => x["IDPROC"] == idProc && x["NUMEMP"] == numEmp);
									lotePendenteUau = true;
									AddLog($"Houve falha na integração das pedências/rateios referente ao id do processo: {idProc}, número do título: {numTit} . Erro interno {ex2.Message + " - " + ex2.Source + (ex2.InnerException != null ? "\r\n\tInnerException: " + ex2.InnerException.Message : String.Empty)}", true, false, false);
									AdicioneContador(Int32.Parse(numEmp), false, 1);
									break;
								}
							}

							// The lot is committed when HCM accepts the confirmation of at least
							// one item, so confirmed items are kept in UAU. Otherwise the UAU rows
							// are rolled back and the items stay pending in HCM.
							if (!lotePendenteUau)
							{
								if (ConfirmaPendencias(loteAgrupado.Key.IDPROC, loteAgrupado.Key.NUMEMP))
									udt.Commit();
								else
									udt.Abort();
							}
						}
					}

					#region Confirmar títulos
					// Confirms the titles of this company after all its lots, using the company
					// number as text.
					IPendenciaFinanceira _pendenciaFinanceira = FabricaServicos.CriarInstanciaObjeto<IPendenciaFinanceira>();
					var pendTitulo = _pendenciaFinanceira.ObtemPendenciasEmpHCMTitulo(lotePorEmpresa.Key);
					if (pendTitulo != null && pendTitulo.Any()) { ConfirmaTitulos(erroLog, Webservice, pendTitulo.Select(x => (NumTit_pfh: x.NumTit_pfh, EmpresaHCM_pfh: x.EmpresaHCM_pfh.ToString(), VncTit_pfh: x.VncTit_pfh.Value.ToString("dd/MM/yyyy"), TipTit_pfh: x.TipTit_pfh))); }
					#endregion

					// Called once per company, after its lots and titles.
					ProcEmpresaFinalizado();
				}
			}
			catch
			{
				throw;
			}
		}

		void IncluaValoresPendencia(IDictionary<string, string> dic, IIntegracaoEmpresaFilialHCM filial)
		{
			// Add throws on an existing key, so a row can pass here only once; a repeat would be
			// caught and the lot aborted.
			dic.Add("UsrCad_pfh", usrAtual);
			// Local time as text in yyyy-MM-dd HH:mm:ss.
			dic.Add("DtCad_pfh", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
			dic.Add("NumIefh_pfh", filial.Num_iefh.ToString());
			dic.Add("Empresa_pfh", filial.Empresa_iefh.ToString());
			dic.Add("Status_pfh", "0");
			dic.Add("StatusTituloHCM_pfh", "0");
		}

		void IncluaValoresAtualizarPendencia(IDictionary<string, string> dic, int idPendencia)
		{
			// "Num_pfh" is the key name given to deParaPendencia, so the alteration script can
			// address the existing record.
			dic.Add("Num_pfh", idPendencia.ToString());
		}

		void IncluaValoresPendenciaRateio(IDictionary<string, string> dic, int idPendenciaExistente, IUauSqlUnitOfWork udt)
		{
			// Keys are added only when missing, so a rate row already stamped keeps its values.
			if (!dic.ContainsKey("UsrCad_pfhr")) dic.Add("UsrCad_pfhr", usrAtual);
			if (!dic.ContainsKey("DtCad_pfhr")) dic.Add("DtCad_pfhr", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"));
			if (!dic.ContainsKey("NumPfh_pfhr"))
			{
				// 0 means the pending record was inserted in this unit of work; its id is looked
				// up by title, company, DHIPEN, title type and supplier.
				if (idPendenciaExistente == 0)
					dic.Add("NumPfh_pfhr", GetIdTabelaPendencia(dic, udt));
				else
					dic.Add("NumPfh_pfhr", idPendenciaExistente.ToString());
			}
			if (!dic.ContainsKey("Status_pfhr")) dic.Add("Status_pfhr", "0");
		}

		string GetIdTabelaPendencia(IDictionary<string, string> dic, IUauSqlUnitOfWork udt)
		{
			// DHIPEN is the value after commas were replaced by dots.
			return udt.NewService<IPendenciaFinanceiraHCMService>().GetIdTabelaPendencia(dic["NUMTIT"], dic["NUMEMP"], dic["DHIPEN"], dic["TIPTIT"], dic["CODFOR"]).ToString();
		}

		void DeletaRateio(int idPendencia, IUauSqlUnitOfWork udt)
		{
			// Deletes the rate rows linked to the pending record id inside the lot's unit of work.
			udt.NewService<IPendenciaFinanceiraHCMRateioService>().DeletePorIdPendencia(idPendencia);
		}

		/// <summary>
		/// Valida se o registro está disponível para ser lançado pelo HCM, ou pode ser lançado pelo senior ou outros processos
		/// </summary>
		/// <param name="pendencia"></param>
		/// <param name="udt"></param>
		/// <returns></returns>
		IEnumerable<IIdentificadorPendenciaHcmDto> VerificaSeExisteRegistroEPendencia(Dictionary<string, string> pendencia, IUauSqlUnitOfWork udt)
		{
			// The eight fields are parsed into typed values; INIFER and DATDEM must be dd/MM/yyyy
			// or ParseExact throws.
			return udt.NewService<IPendenciaFinanceiraHCMService>().VerificaSeExisteRegistroEPendencia(Int16.Parse(pendencia["NUMEMP"]), Int32.Parse(pendencia["CODFIL"]), Int16.Parse(pendencia["CODCIF"]), Int16.Parse(pendencia["TIPCOL"]), Int32.Parse(pendencia["NUMCAD"]), Int32.Parse(pendencia["CODCAL"]), DateTime.ParseExact(pendencia["INIFER"], "dd/MM/yyyy", CultureInfo.InvariantCulture), DateTime.ParseExact(pendencia["DATDEM"], "dd/MM/yyyy", CultureInfo.InvariantCulture));
		}

		void DeletaPendenciasNaoConfirmadas(integracoesConfirmarPendenciasOut integracoesConfirmarPendenciasOut)
		{
			if (integracoesConfirmarPendenciasOut == null) return;

			var lstPendenciasPendentes = integracoesConfirmarPendenciasOut.pendencia.Where(x => x.status == "E").ToList();
			if (lstPendenciasPendentes.Count > 0)
			{
				using (IUauSqlUnitOfWork udt = UauUnitOfWorkEx.SqlNewUnitOfWork())
				{
					var servicePendenciaHcm = udt.NewService<IPendenciaFinanceiraHCMService>();
					var servicePendenciaHcmRateio = udt.NewService<IPendenciaFinanceiraHCMRateioService>();

					foreach (var item in lstPendenciasPendentes.Select(x => x.id))
					{
						string id = "";
						string empresa = "";
						string numTit = "";
						try
						{
							var listPend = _empresasPendencia.Where(x => x["id"] == item);
							id = listPend.Select(x => x["IDPROC"]).First();
							numTit = listPend.Select(x => x["NUMTIT"]).First();
							empresa = listPend.Select(x => x["NUMEMP"]).First();

							udt.Begin();

							servicePendenciaHcmRateio.Delete(id, empresa);
							servicePendenciaHcm.Delete(id, empresa);

							udt.Commit();

							AddLog($"Foram deletadas as pendências/rateios referentes ao Id do processo: {id} empresa: {empresa}, pois houve falha na confirmação da pendência no HCM. Erro: {String.Join("\r\n\t", lstPendenciasPendentes.Where(x => x.id == item).Select(x => x.retorno))}", true, false, false);
						}
						catch (Exception ex)
						{
							udt.Abort();
							AddLog($"Ocorreu um erro inesperado ao tentar deletar a pendência ou rateio referente ao Id do processo {id} empresa: {empresa} número do título: {numTit}. Erro interno {ex.Message + " - " + ex.Source + (ex.InnerException != null ? "\r\n\tInnerException: " + ex.InnerException.Message : String.Empty)}", true, false, false);
						}
					}
				}
			}
		}

		void ConfirmaTitulos(StringBuilder sb, IWsIntegracaoHCM _Webservice, IEnumerable<(String NumTit_pfh, String EmpresaHCM_pfh, String VncTit_pfh, String TipTit_pfh)> itens)
		{
			// Null or empty input returns before any web service call.
			if (itens == null || !itens.Any()) return;

			var registros = new List<integracaoFinanceiraConfirmarTituloInRegistro>();
			foreach (var item in itens)
			{
				// Each title assigns NUMTIT and is located by NUMTIT, NUMEMP, VNCTIT and TIPTIT.
				registros.Add(new integracaoFinanceiraConfirmarTituloInRegistro()
				{
					atribuicao = new integracaoFinanceiraConfirmarTituloInRegistroAtribuicao[] { new integracaoFinanceiraConfirmarTituloInRegistroAtribuicao() { nome = "NUMTIT", valor = item.NumTit_pfh } },
					condicao = new integracaoFinanceiraConfirmarTituloInRegistroCondicao[] {
						new integracaoFinanceiraConfirmarTituloInRegistroCondicao() { nome = "NUMTIT", valor = item.NumTit_pfh },
						new integracaoFinanceiraConfirmarTituloInRegistroCondicao() { nome = "NUMEMP", valor = item.EmpresaHCM_pfh },
						new integracaoFinanceiraConfirmarTituloInRegistroCondicao() { nome = "VNCTIT", valor = item.VncTit_pfh },
						new integracaoFinanceiraConfirmarTituloInRegistroCondicao() { nome = "TIPTIT", valor = item.TipTit_pfh }
					} });
			}

			integracaoFinanceiraConfirmarTituloIn confirmaTitulo = new integracaoFinanceiraConfirmarTituloIn() { registro = registros.ToArray() };

			var ws = _Webservice.ConfirmarTitulo(confirmaTitulo, x => AddLogInconsistenciaPreenchida(x));

			// On an execution error nothing is marked as confirmed in UAU, so the same titles come
			// back on the next run.
			if (!String.IsNullOrEmpty(ws.erroExecucao)) return;

			IPendenciaFinanceira _pendenciaFinanceira = FabricaServicos.CriarInstanciaObjeto<IPendenciaFinanceira>();

			// A title counts as confirmed when its status is "1" or its message says a title with
			// that number already exists for the company; the due date is parsed back from
			// dd/MM/yyyy.
			var registrosConfirmados = ws.registro.Where(x => x.status == "1" || x.mensagem.StartsWith($"Já existe um título com o número \"{x.atribuicao[0].valor}\" para a empresa")).Select(x => (NumTit_pfh: x.condicao.First(y => y.nome == "NUMTIT").valor, EmpresaHCM_pfh: Int32.Parse(x.condicao.First(y => y.nome == "NUMEMP").valor), DataVencimento: DateTime.ParseExact(x.condicao.First(y => y.nome == "VNCTIT").valor, "dd/MM/yyyy", CultureInfo.InvariantCulture), TipTit_pfh: x.condicao.First(y => y.nome == "TIPTIT").valor, IsConfirm: true));

			// The confirmed list is a lazy query, evaluated when SetTituloConfirmado enumerates
			// it.
			_pendenciaFinanceira.SetTituloConfirmado(registrosConfirmados);
		}
		#endregion
	}
}
