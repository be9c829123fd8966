/*
 * Turns HCM financial pending items whose status is CONFIRMADO into grouped payment-process data
 * by resolving, for each item, its company/branch mapping, the work-planning input link with its
 * payment date, and its supplier. TrateGruposExecucao runs these stages in order inside one SQL
 * unit of work, and each stage reports failure through a continua flag, after which the item is
 * removed from the passed-in list. ObtenhaPlanObr filters the links that are currently in force
 * and, when some link is tied to a position, asks the HCM webservice for the employee's position
 * code. GerarLogErroProcesso writes "[ATENCAO]" entries into the shared erroLog, attaches a
 * comment to the pending item and keeps the first message per number in LogsExecManual or
 * LogsExecRateio. FinalizeProcessamentoTitulo passes a grouped set to the payment-process proxy
 * and logs every member if that call throws.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Corporativo.Entity;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Entity.Services;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Helpers;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Proxy;
using Talledex.UAU.TeldeLin.HCM.Webservice;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.IntegracaoHCMConfig;

namespace Talledex.UAU.TeldeLin.HCM
{
    public partial class UtilFinancHcmParaDadosProcIntegracao : IUtilFinancHcmParaDadosProcIntegracao
    {
        private void TrateGruposExecucao(out List<AgrupadorPendFinanceiraHcm> dadosPendenciaList, IList<IPendenciaFinanceiraHCM> _pendenciasFinanceiraHcm, IList<IPendenciaFinanceiraHCMRateio> _rateios = null)
        {
            IIntegracaoEmpresaFilialHCM deParaAtual;

            IUauSqlUnitOfWork _uow;
            IEnumerable<IIntegracaoEmpresaFilialHCM> _integracoesEmpresaFilial;
            IPlanejamentoDeObraService _uauService;
            IProcessoPagamentoService servProcPag;

            // The distinct company codes let the company/branch mappings be loaded in one query
            // before the loop starts.
            var codigosEmpresa = _pendenciasFinanceiraHcm.Select(x => x.NumIefh_pfh).Distinct();
            dadosPendenciaList = new List<AgrupadorPendFinanceiraHcm>();


            // All services come from this one unit of work, so they must be used before it is
            // disposed at the end of the block.
            using (_uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                _integracoesEmpresaFilial = _uow.NewService<IIntegracaoEmpresaFilialHCMService>().ObtenhaIntegracaoEmpresaFilialHCMPorCodigo(codigosEmpresa);
                _uauService = _uow.NewService<IPlanejamentoDeObraService>();
                servProcPag = _uow.NewService<IProcessoPagamentoService>();
                var servPessoa = _uow.NewService<IPessoaService>();


                // The loop iterates over a ToList copy because failing items are removed from
                // _pendenciasFinanceiraHcm itself. Changing the list being enumerated would throw.
                foreach (var x in _pendenciasFinanceiraHcm.ToList())
                {
                    bool continua = false;
                    if (x.StatusTituloHCM_pfh != (int)EnumStatusTituloHCM.CONFIRMADO)
                    {
                        GerarLogErroProcesso(x.Num_pfh, false,
                            "Não é possível gerar processo no UAU pois a pendência financeira não está com status do título HCM Confirmado (Status atual: {0} - Pendente).",
                            x.StatusTituloHCM_pfh);
                        // Items removed here are not passed to the later stages. The caller's list
                        // ends up holding only the items that passed every check.
                        _pendenciasFinanceiraHcm.Remove(x);
                        continue;
                    }

                    deParaAtual = ValideEObtenhaEmpresaFilial(_integracoesEmpresaFilial, _uauService, x, out continua, _rateios);
                    if (continua)
                    {
                        _pendenciasFinanceiraHcm.Remove(x);
                        continue;
                    }

                    // Keys are the pending item number when the item has no rateio, otherwise the
                    // rateio number (Num_pfhr). Each value pairs the chosen input link with the
                    // payment date taken from its MesPlanejado_ivh.
                    IDictionary<int, (IInsumosVinculoHCM ivh, DateTime dtPagto)> planObrasPorRateio;
                    ExtrairPlanObraDoCargo(_Webservice, _uauService, x, deParaAtual, out planObrasPorRateio, out continua);
                    if (continua)
                    {
                        _pendenciasFinanceiraHcm.Remove(x);
                        continue;
                    }

                    var compinsPorRateio = ObtenhaEValideCompins(_uauService, x, deParaAtual, planObrasPorRateio, out continua);
                    if (continua)
                    {
                        _pendenciasFinanceiraHcm.Remove(x);
                        continue;
                    }

                    // This last stage has no continua flag; it is the one that adds entries to
                    // dadosPendenciaList.
                    ObtenhaEValideFornecedorPorProcPagamento(dadosPendenciaList, servPessoa, x, deParaAtual, planObrasPorRateio, compinsPorRateio, servProcPag);
                }
            }
        }

        /// <summary>
        /// Builds the planning dictionary from the pendenciaFinanceiraHCMRateio field, not from the
        /// _rateios argument of the caller.
        /// </summary>
        private void ExtrairPlanObraDoCargo(IWsIntegracaoHCM _Webservice, IPlanejamentoDeObraService servicePlanObr, IPendenciaFinanceiraHCM x, IIntegracaoEmpresaFilialHCM deParaAtual, out IDictionary<int, (IInsumosVinculoHCM ivh, DateTime dtPagto)> planejamentosObra, out Boolean continuar)
        {
            continuar = default(Boolean);
            planejamentosObra = default(IDictionary<int, (IInsumosVinculoHCM ivh, DateTime dtPagto)>);

            IInsumosVinculoHCM planObraPrincipal;
            // With no rateio the item's own cost center (CodCcu_pfh) is the work used for the
            // lookup.
            if (!pendenciaFinanceiraHCMRateio.Exists(y => y.NumPfh_pfhr == x.Num_pfh))
            {
                planObraPrincipal = ObtenhaPlanObr(_Webservice, servicePlanObr, deParaAtual, x, x.CodCcu_pfh, null, out continuar);
                // A null link returns here with planejamentosObra still null and continuar as
                // ObtenhaPlanObr left it.
                if (planObraPrincipal == null)
                    return;

                planejamentosObra = new Dictionary<int, (IInsumosVinculoHCM, DateTime)>()
                {
                    { x.Num_pfh,
                        (
                            planObraPrincipal,
                            AgrupadorPendFinanceiraHcm.ObtenhaDataDoEnum((EnumTipoDataPagamento)planObraPrincipal.MesPlanejado_ivh, x).Value
                        )
                    }
                };
            }
            else
            {
                // With rateios, each rateio is looked up with its own cost center. A rateio whose
                // lookup fails is skipped, so the dictionary may hold only some of the rateios, or
                // none.
                planejamentosObra = new Dictionary<int, (IInsumosVinculoHCM, DateTime)>();
                foreach (var rateio in pendenciaFinanceiraHCMRateio.Where(y => y.NumPfh_pfhr == x.Num_pfh))
                {
                    // Repeated rateio numbers are looked up only once.
                    if (!planejamentosObra.ContainsKey(rateio.Num_pfhr))
                    {
                        planObraPrincipal = ObtenhaPlanObr(_Webservice, servicePlanObr, deParaAtual, x, rateio.CodCcu_pfhr, rateio.Num_pfhr, out continuar);
                        if (continuar || planObraPrincipal == null)
                        {
                            // continuar is reset so that one failed rateio does not make the
                            // caller drop the whole item. The failure is already logged under the
                            // rateio number.
                            continuar = default(Boolean);
                            continue;
                        }

                        planejamentosObra.Add(rateio.Num_pfhr, (planObraPrincipal, AgrupadorPendFinanceiraHcm.ObtenhaDataDoEnum((EnumTipoDataPagamento)planObraPrincipal.MesPlanejado_ivh, x).Value));
                        planObraPrincipal = default(IInsumosVinculoHCM);
                    }
                }
            }
        }

        /// <summary>
        /// Returns the best matching input link for the item's CIF and the given work. It sets
        /// continuar and returns null when no link is in force or the position lookup reports an
        /// error. Errors are logged under the rateio number when one is given, otherwise under the
        /// item number.
        /// </summary>
        private IInsumosVinculoHCM ObtenhaPlanObr(IWsIntegracaoHCM _Webservice, IPlanejamentoDeObraService servicePlanObr, IIntegracaoEmpresaFilialHCM deParaAtual, IPendenciaFinanceiraHCM pendencia, string obra, int? rateio, out bool continuar)
        {
            continuar = false;
            string numCarg = null;
            // Where is deferred, so VerificaVigencia runs again on every Any and FirstOrDefault
            // below.
            var insumosInicial = servicePlanObr.BuscarPlanejamentoPorItensDaPendencia(pendencia.CodCif_pfh.Value.ToString(), deParaAtual?.Empresa_iefh, obra)
                .Where(item => VerificaVigencia(item, deParaAtual, pendencia, obra));
            if (insumosInicial == null || !insumosInicial.Any())
            {
                GerarLogErroProcesso(rateio ?? pendencia.Num_pfh, rateio.HasValue, "Não foi possível gerar processo no UAU pois não existe parametrização de planejamento de obra com CIF = {0} e filtros da pendência com número do título = {1} em estado vigente.", pendencia.CodCif_pfh.Value, pendencia.NumTit_pfh);
                continuar = true;
                return null;
            }

            // The position code is fetched only when the item has no dependent (CodDep_pfh null or
            // 0) and at least one candidate link names a position.
            if ((pendencia.CodDep_pfh == null || pendencia.CodDep_pfh == 0) && insumosInicial.Any(o=>!string.IsNullOrEmpty(o.CodCargoHCM_ivh)))
            {
                // An error from the webservice is detected by counting "[ATENCAO]" markers in
                // erroLog before and after the call. It only counts as an error if the text the
                // callback appends contains that marker.
                var logsAntes = erroLog.ToString().Split(new string[] { "[ATENCAO]" }, StringSplitOptions.None).Length - 1;
                // The query reads CODCAR from table R034FUN, filtered by the item's company
                // (NUMEMP), collaborator type (TIPCOL) and registration (NUMCAD).
                var servicoCargo = _Webservice.ConsultarTabelas(new Senior.PendenciasHCM.integracoesConsultarTabelasIn()
                {
                    consulta = new Senior.PendenciasHCM.integracoesConsultarTabelasInConsulta[]  {
                    new Senior.PendenciasHCM.integracoesConsultarTabelasInConsulta
                    {
                        campos = "CODCAR",
                        filtro =    new Senior.PendenciasHCM.integracoesConsultarTabelasInConsultaFiltro[]  {
                                new Senior.PendenciasHCM.integracoesConsultarTabelasInConsultaFiltro()
                                {
                                    campo = "NUMEMP",
                                    condicao = "=",
                                    valor = pendencia.EmpresaHCM_pfh.ToString()
                                },
                                new Senior.PendenciasHCM.integracoesConsultarTabelasInConsultaFiltro()
                                {
                                    campo = "TIPCOL",
                                    condicao = "=",
                                    valor = pendencia.TipCol_pfh.ToString()
                                },
                                new Senior.PendenciasHCM.integracoesConsultarTabelasInConsultaFiltro()
                                {
                                    campo = "NUMCAD",
                                    condicao = "=",
                                    valor = pendencia.NumCad_pfh.ToString()
                                }
                        },
                        tabela = "R034FUN",
                    }
                    }
                }, x => this.erroLog.AppendLine(x));

                var logsDepois = erroLog.ToString().Split(new string[] { "[ATENCAO]" }, StringSplitOptions.None).Length - 1;
                if (logsDepois > logsAntes)
                {
                    var logs = FormatarMensagemLog(erroLog.ToString());
                    GerarLogErroProcesso(rateio ?? pendencia.Num_pfh, rateio.HasValue, "Erro ao consultar tabela R034FUN para obter código do cargo. Detalhes: {0}", logs);
                    continuar = true;
                    return null;
                }

                // The first value of the first field of the first result is used. If any level is
                // missing, numCarg stays null.
                if (servicoCargo?.ocorrencia != null && servicoCargo.ocorrencia.Length > 0)
                {
                    if (servicoCargo.ocorrencia[0]?.resultado != null && servicoCargo.ocorrencia[0]?.resultado.Length > 0)
                    {
                        if (servicoCargo.ocorrencia[0]?.resultado[0]?.campo != null && servicoCargo.ocorrencia[0]?.resultado[0]?.campo.Length > 0)
                        {
                            numCarg = servicoCargo.ocorrencia[0].resultado[0].campo[0].valor;
                        }
                    }
                }


                // Matches are tried from most to least specific: company, work and position;
                // company and work without position; company and position without work; company
                // only; then links with no company, first with the position and then without it.
                // When numCarg is null, "== numCarg" matches only links whose position code is
                // null, not empty. So a link with CodCargoHCM_ivh "12" is never picked.
                return insumosInicial.FirstOrDefault(x => x.Empresa_ivh == deParaAtual.Empresa_iefh && !String.IsNullOrEmpty(x.Obra_ivh) && obra == x.Obra_ivh && x.CodCargoHCM_ivh == numCarg)
                    ?? insumosInicial.FirstOrDefault(x => x.Empresa_ivh == deParaAtual.Empresa_iefh && !String.IsNullOrEmpty(x.Obra_ivh) && obra == x.Obra_ivh && String.IsNullOrEmpty(x.CodCargoHCM_ivh))
                    ?? insumosInicial.FirstOrDefault(x => x.Empresa_ivh == deParaAtual.Empresa_iefh && String.IsNullOrEmpty(x.Obra_ivh) && x.CodCargoHCM_ivh == numCarg)
                    ?? insumosInicial.FirstOrDefault(x => x.Empresa_ivh == deParaAtual.Empresa_iefh && String.IsNullOrEmpty(x.Obra_ivh) && String.IsNullOrEmpty(x.CodCargoHCM_ivh))
                    ?? insumosInicial.FirstOrDefault(x => x.Empresa_ivh == null && String.IsNullOrEmpty(x.Obra_ivh) && x.CodCargoHCM_ivh == numCarg)
                    ?? insumosInicial.FirstOrDefault(x => x.Empresa_ivh == null && String.IsNullOrEmpty(x.Obra_ivh) && String.IsNullOrEmpty(x.CodCargoHCM_ivh));
            }

            // Without a position lookup, only links with an empty position code can match.
            // Precedence is company and work, then company only, then no company.
            return insumosInicial.FirstOrDefault(x => x.Empresa_ivh == deParaAtual.Empresa_iefh && !String.IsNullOrEmpty(x.Obra_ivh) && obra == x.Obra_ivh && String.IsNullOrEmpty(x.CodCargoHCM_ivh))
                    ?? insumosInicial.FirstOrDefault(x => x.Empresa_ivh == deParaAtual.Empresa_iefh && String.IsNullOrEmpty(x.Obra_ivh) && String.IsNullOrEmpty(x.CodCargoHCM_ivh))
                    ?? insumosInicial.FirstOrDefault(x => x.Empresa_ivh == null && String.IsNullOrEmpty(x.Obra_ivh) && String.IsNullOrEmpty(x.CodCargoHCM_ivh));
        }


        private static bool VerificaVigencia(IInsumosVinculoHCM item, IIntegracaoEmpresaFilialHCM deParaAtual, IPendenciaFinanceiraHCM pendencia, string obra)
        {
            // A link is in force when its CIF matches, it has no company or the mapped one, it has
            // no work or the given one, and it has already started. Its end date must also be
            // empty or not before midnight of the first day of the current month, so a link ending
            // on any day of this month still counts.
            return item.CodCifHCM_ivh == pendencia.CodCif_pfh.Value
                && (!item.Empresa_ivh.HasValue || item.Empresa_ivh == deParaAtual?.Empresa_iefh)
                && (String.IsNullOrEmpty(item.Obra_ivh) || item.Obra_ivh == obra)
                && item.DtInicio_ivh.Date <= DateTime.Now.Date
                && (!item.DtFim_ivh.HasValue || new DateTime(DateTime.Now.Year, DateTime.Now.Month, 1) <= item.DtFim_ivh.Value);
        }

        /// <summary>
        /// Returns the continuar value set by GerarProcPagamento, or false when that call throws.
        /// </summary>
        private bool FinalizeProcessamentoTitulo(ref StringBuilder sb, ProcessoAgrupadoCif itemPorCargo, string user)
        {
            try
            {
                var continuar = default(bool);
                FabricaServicos.CriarInstanciaObjeto<IProcessoPagamentoProxy>().GerarProcPagamento(itemPorCargo, ref sb, user, _Webservice, out continuar);
                return continuar;
            }
            catch (Exception ex)
            {
                var log = "Não foi possivel gerar o processo de pagamento da lista.\r\n{0}\r\n{1}";

                // Each grouped member is logged under its rateio code when it has one, otherwise
                // under its pending item code, so the comment lands on the right record.
                foreach (var item in itemPorCargo.Pendencias)
                    GerarLogErroProcesso((item.CodRateio ?? item.CodPendencia), item.CodRateio.HasValue, log, ex.Message, ex.InnerException != null ? ex.InnerException.Message : string.Empty);

                // After the per-member logs are written, the accumulated rateio errors are
                // recorded.
                this.RegistraErros(this.pendenciaFinanceiraHCMRateio);
                return false;
            }
        }

        /// <summary>
        /// The "[ATENCAO] " prefix written here is the marker that ObtenhaPlanObr counts to detect
        /// webservice errors. A num_pfh of 0 writes only to erroLog.
        /// </summary>
        private void GerarLogErroProcesso(int num_pfh, bool rateio = false, string mensagem = null, params object[] args)
        {
            // The entry is skipped when erroLog already ends with the same formatted text and a
            // CRLF, so the same message is not repeated back to back.
            if (!erroLog.EndsWith(string.Format(mensagem, args) + "\r\n"))
                erroLog.AppendLogFormat("[ATENCAO] " + mensagem, args);

            string log = string.Format(mensagem, args);
            if (num_pfh != 0)
            {
                if (rateio)
                {
                    // For a rateio, the comment goes on the parent item's PENDENCIAFINANCEIRAHCM
                    // record, prefixed with the rateio code. If no rateio with that number exists,
                    // no comment is added, but the message is still stored.
                    if (pendenciaFinanceiraHCMRateio.Exists(x => x.Num_pfhr == num_pfh))
                    {
                        var rat = pendenciaFinanceiraHCMRateio.First(x => x.Num_pfhr == num_pfh);
                        FabricaServicos.CriarInstanciaObjeto<IProcessoPagamentoProxy>().AdicionaComentarioAnexo(String.Format("Rateio número {0} \r\n\t{1}", rat.CodRat_pfhr, log), "PENDENCIAFINANCEIRAHCM " + rat.NumPfh_pfhr.ToString(), this.Usuario);
                    }

                    // Only the first message per rateio number is kept in LogsExecRateio. Later
                    // messages are still commented but not stored.
                    if (LogsExecRateio.ContainsKey(num_pfh))
                        return;

                    LogsExecRateio.Add(num_pfh, log);
                }
                else
                {
                    // For an item, the comment is added every time, while LogsExecManual keeps
                    // only the first message per item number.
                    FabricaServicos.CriarInstanciaObjeto<IProcessoPagamentoProxy>().AdicionaComentarioAnexo(log, "PENDENCIAFINANCEIRAHCM " + num_pfh.ToString(), this.Usuario);
                    if (LogsExecManual.ContainsKey(num_pfh))
                        return;

                    LogsExecManual.Add(num_pfh, log);
                }
            }
        }
    }
}
