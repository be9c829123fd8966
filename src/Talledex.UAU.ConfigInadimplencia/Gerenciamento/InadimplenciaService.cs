/*
 * Selects overdue installments to send to SPC/Serasa and installments already sent that may be
 * withdrawn, returning them in one fixed sort order. Inclusion fetches installments through
 * BuscarParcelasAReceber, then applies either a simple filter when there is no rule (Regra null or
 * Id_rin 0) or participation filtering, rule stamping and inclusion rules. Both exclusion paths
 * open a unit of work, turn the rule's JSON configuration into an "empresa|obra" list, query the
 * sent installments, then apply simple exclusion or rule exclusion with a sent-flag filter and
 * participation filtering. Methods with a try block rethrow any exception unchanged.
 */
using Talledex.UAU.ConfigInadimplencia.DTOs.Regras;
using Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao;
using Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Injector.Clientes;
using Newtonsoft.Json;
using System;
using System.Linq;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.ConfigInadimplencia.Gerenciamento
{
    public partial class InadimplenciaService : IInadimplenciaService
    {
        /// <summary>
        /// Builds a new ISPCSerasa through the service factory on each call; the service keeps no
        /// reference to it.
        /// </summary>
        public ISPCSerasa CreateNew()
        {
            return FabricaServicos.CriarInstanciaObjeto<ISPCSerasa>();
        }

        /// <summary>
        /// Retorna a lista de parcelas a incluir no SPC e Serasa
        /// </summary>
        /// <param name="filtro">DTO com os parâmetros definidos pela(s) regra(s)</param>
        public List<IParcelaEmAtrasoDTO> BuscaECalculaParcelasAReceber(IFiltroNegativacaoDTO filtro)
        {
            try
            {
                var parcelas = new List<IParcelaEmAtrasoDTO>();
                parcelas = BuscarParcelasAReceber(filtro);
                // An empty fetch returns at once, so filtro.Regra is never read and no rule step
                // runs.
                if (parcelas.Count == 0)
                {
                    return new List<IParcelaEmAtrasoDTO>();
                }

                #region Pesquisa 1 - Simples inclusão
                // A negative Id_rin takes the else branch here but fails the Id_rin > 0 test
                // below, so it gets participation filtering and stamping without inclusion rules.
                if (filtro.Regra == null || filtro.Regra.Id_rin == 0)
                {
                    parcelas = AplicarFiltroSimplesInclusao(parcelas, filtro);
                }
                else
                {
                    // Passed by ref, so the method may replace the list; the stamping below acts
                    // on whatever list it leaves.
                    FiltrarParcelasPelaParticipacaoNaRegra(ref parcelas, filtro);
                    // Stamps each remaining installment with the rule id and a sent flag:
                    // NumInt_rin 0 gives EnviadoPara_spc 2, and any other value gives 0. This
                    // happens before AplicarRegrasInclusao, which therefore receives the stamped
                    // values.
                    parcelas.ForEach(p => { p.RegraUtilizada = (int)filtro.Regra.Id_rin; p.EnviadoPara_spc = (filtro.Regra.NumInt_rin == 0 ? Convert.ToInt16(2) : Convert.ToInt16(0)); });


                }
                #endregion
               
                #region Pesquisa 2 - Inclusão por regras
                // The Count test skips the rule step when participation filtering has already
                // emptied the list.
                if (filtro.Regra != null && filtro.Regra.Id_rin > 0 && parcelas.Count > 0)
                {
                    parcelas = AplicarRegrasInclusao(parcelas, filtro);
                }
                #endregion

                // Sorts by company, obra, sale, installment number, generation and type, then by
                // days overdue in descending order, so among equal keys the most overdue comes
                // first.
                return parcelas
                        .OrderBy(p => p.Empresa_prc)
                        .ThenBy(p => p.Obra_Prc)
                        .ThenBy(p => p.NumVend_prc)
                        .ThenBy(p => p.NumParc_Prc)
                        .ThenBy(p => p.NumParcGer_Prc)
                        .ThenBy(p => p.Tipo_Prc)
                        .ThenByDescending(p => p.DiasDeAtraso)
                        .ToList();
            }
            catch
            {
                // A bare throw keeps the original stack trace; the catch adds no handling.
                throw;
            }
        }

        /// <summary>
        /// Consultar as parcelas que foram enviadas para SPC e Serasa
        /// </summary>
        /// <param name="filtro">DTO com os parâmetros definidos pela(s) regra(s)</param>
        public List<IParcelaEmAtrasoDTO> BuscarParcelasSPCSerasa(IFiltroNegativacaoDTO filtro)
        {
            try
            {
                // The unit of work is disposed when the using block exits, including on the early
                // returns inside it.
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IRegrasInadimplenciaService service = uow.NewService<IRegrasInadimplenciaService>();
                    var parcelas = new List<IParcelaEmAtrasoDTO>();
                    string participaParam = String.Empty;

                    #region Temporariamente, até sabermos que enviar recorrente
                    // Without a rule, the caller's EmpresaObra string is passed to the query as it
                    // is.
                    if (filtro.Regra == null || filtro.Regra.Id_rin == 0)
                    {
                        participaParam = filtro.EmpresaObra;
                    }
                    else
                    {
                        // The configuration is looked up by rule id; when none exists, an empty
                        // list is returned before any installment query.
                        var regraOutputConfig = service.ConsultarRegraConfiguracaoInadimplencia(filtro.Regra.Id_rin);

                        if (regraOutputConfig == null)
                        {
                            return new List<IParcelaEmAtrasoDTO>();
                        }

                        RegrasConfigOutputDTO regraOutput = JsonConvert.DeserializeObject<RegrasConfigOutputDTO>(regraOutputConfig.JSON_ric);

                        // Participa null and an EmpObra that is null or empty both leave
                        // participaParam as the empty string.
                        if (regraOutput.Participa == null)
                        {
                            participaParam = String.Empty;
                        }

                        else if (regraOutput.Participa.EmpObra != null && regraOutput.Participa.EmpObra.Any())
                        {
                            // Example: EmpObra entries (1, "A01") and (2, "B02") give
                            // "1|A01,2|B02".
                            participaParam = String.Join(",", regraOutput.Participa.EmpObra.Select(e => String.Format("{0}|{1}", e.codigo_emp, e.obra_emp)));
                        }
                    }
                    
                    #endregion

                    parcelas = service.ConsultarParcelasSPCSerasa(participaParam).ToList();

                    if (parcelas.Count == 0)
                    {
                        return new List<IParcelaEmAtrasoDTO>();
                    }
                    #region Pesquisa 1 - Simples exclusão
                    if (filtro.Regra == null || filtro.Regra.Id_rin == 0)
                    {
                        parcelas = AplicarFiltroSimplesExclusao(parcelas, filtro);
                    }
                    else
                    {
                        // Uses the same mapping as inclusion, NumInt_rin 0 giving 2 and anything
                        // else giving 0. Only installments whose EnviadoPara_spc equals this flag
                        // survive the Where below.
                        var flag = (filtro.Regra.NumInt_rin == 0 ? Convert.ToInt16(2) : Convert.ToInt16(0));
                        // The action code is fixed at 0 here, while the single-installment
                        // overload passes the caller's acao.
                        parcelas = AplicarRegrasExclusao(parcelas, filtro, 0);
                        // Here the rule id is stamped after the exclusion rules run, whereas
                        // inclusion stamps it before its rules.
                        parcelas.ForEach(p => { p.RegraUtilizada = (int)filtro.Regra.Id_rin; });
                        parcelas = parcelas.Where(p => p.EnviadoPara_spc == flag).ToList();
                    }

                    #endregion
                    #region Pesquisa 2 - Exclusão por quitação
                    
                    // Participation filtering runs last in exclusion, the reverse of inclusion,
                    // where it runs before the rules.
                    if (filtro.Regra != null && filtro.Regra.Id_rin > 0 && parcelas.Count > 0)
                    {
                        FiltrarParcelasPelaParticipacaoNaRegra(ref parcelas, filtro);
                    }
                    #endregion
                    
                    return
                        parcelas
                            .OrderBy(p => p.Empresa_prc)
                            .ThenBy(p => p.Obra_Prc)
                            .ThenBy(p => p.NumVend_prc)
                            .ThenBy(p => p.NumParc_Prc)
                            .ThenBy(p => p.NumParcGer_Prc)
                            .ThenBy(p => p.Tipo_Prc)
                            .ThenByDescending(p => p.DiasDeAtraso)
                            .ToList();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Consulta parcelas incluídas nas integradoras SPC/Serasa para automatização
        /// </summary>
        /// <param name="empresa">Empresa parcelas</param>
        /// <param name="obra">Obra parcelas</param>
        /// <param name="venda">Venda parcelas</param>
        /// <param name="filtro">Critérios de seleção de parcelas</param>
        /// <param name="acao">1 = Inclusão SPC | 2 = Inclusão Serasa | R = Exclusão por regra | Q = Exclusão por quitação | O = Obra sem regra</param>
        /// <returns>Parcelas enviadas para SPC e Serasa</returns>
        public List<IParcelaEmAtrasoDTO> BuscarParcelasSPCSerasa(short empresa, string obra, int venda, IFiltroNegativacaoDTO filtro, byte acao)
        {
            try
            {
                // Delegates unchanged to BuscarParcelasNegativadas; acao follows the codes in the
                // summary above.
                return BuscarParcelasNegativadas(empresa, obra, venda, filtro, acao);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Consultar para exclusão da integradora a parcela
        /// </summary>
        /// <param name="filtro">Critérios de seleção de parcelas</param>
        /// <param name="acao">1 = Inclusão SPC | 2 = Inclusão Serasa | R = Exclusão por regra | Q = Exclusão por quitação | O = Obra sem regra</param>
        /// <param name="empresa">Empresa parcela</param>
        /// <param name="obra">Obra parcela</param>
        /// <param name="venda">Venda parcela</param>
        /// <param name="numParc">Parcela da parcela</param>
        /// <param name="numParcGer">Geração da parcela</param>
        /// <param name="tipo">Tipo da parcela</param>
        /// <returns>Parcela enviada para SPC/Serasa</returns>
        public IParcelaEmAtrasoDTO BuscarParcelaSPCSerasa(IFiltroNegativacaoDTO filtro, byte acao, short empresa, string obra, int venda, int numParc, int numParcGer, string tipo)
        {
            try
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IRegrasInadimplenciaService service = uow.NewService<IRegrasInadimplenciaService>();
                    var parcelas = new List<IParcelaEmAtrasoDTO>();
                    // A blank factory-built DTO is returned on the early exits, so those paths
                    // give a non-null object.
                    var dto = FabricaServicos.CriarInstanciaObjeto<IParcelaEmAtrasoDTO>();
                    var participaParam = String.Empty;
                    #region Temporariamente, até sabermos que enviar recorrente
                    if (filtro.Regra == null || filtro.Regra.Id_rin == 0)
                    {
                        participaParam = filtro.EmpresaObra;
                    }
                    else
                    {
                        var regraOutputConfig = service.ConsultarRegraConfiguracaoInadimplencia(filtro.Regra.Id_rin);

                        if (regraOutputConfig == null)
                        {
                            return dto;
                        }

                        RegrasConfigOutputDTO regraOutput = JsonConvert.DeserializeObject<RegrasConfigOutputDTO>(regraOutputConfig.JSON_ric);

                        if (regraOutput.Participa == null)
                        {
                            participaParam = String.Empty;
                        }

                        else if (regraOutput.Participa.EmpObra != null && regraOutput.Participa.EmpObra.Any())
                        {
                            participaParam = String.Join(",", regraOutput.Participa.EmpObra.Select(e => String.Format("{0}|{1}", e.codigo_emp, e.obra_emp)));
                        }
                    }
                    #endregion
                    // The single lookup result is added even when it is null; the check below
                    // catches a null entry and returns the blank DTO.
                    parcelas.Add(service.ConsultarParcelaSPCSerasa(empresa, obra, venda, numParc, numParcGer, tipo));

                    if (parcelas == null || parcelas.Count == 0 || parcelas[0] == null)
                    {
                        return dto;
                    }
                   
                    #region Pesquisa 1 - Simples exclusão
                    if (filtro.Regra == null || filtro.Regra.Id_rin == 0)
                    {
                        parcelas = AplicarFiltroSimplesExclusao(parcelas, filtro);
                    }
                    else
                    {
                        // This is the same flag rule as the list overload, so a single installment
                        // sent under the other flag is filtered out.
                        var flag = (filtro.Regra.NumInt_rin == 0 ? Convert.ToInt16(2) : Convert.ToInt16(0));
                        // Unlike the list overload, the caller's acao reaches the exclusion rules.
                        parcelas = AplicarRegrasExclusao(parcelas, filtro, acao);
                        parcelas.ForEach(p => { p.RegraUtilizada = (int)filtro.Regra.Id_rin; });
                        parcelas = parcelas.Where(p => p.EnviadoPara_spc == flag).ToList();
                    }

                    #endregion
                    #region Pesquisa 2 - Exclusão por quitação
                    if (filtro.Regra != null && filtro.Regra.Id_rin > 0 && parcelas.Count > 0)
                    {
                        FiltrarParcelasPelaParticipacaoNaRegra(ref parcelas, filtro);
                    }
                    #endregion
                    // Each installment that survives is marked with action "E" before it is
                    // returned.
                    parcelas.ForEach(p => { p.Acao = "E"; });
                    // FirstOrDefault yields null when the filters removed the installment, unlike
                    // the early returns, which give the blank DTO.
                    return
                        parcelas
                            .OrderBy(p => p.Empresa_prc)
                            .ThenBy(p => p.Obra_Prc)
                            .ThenBy(p => p.NumVend_prc)
                            .ThenBy(p => p.NumParc_Prc)
                            .ThenBy(p => p.NumParcGer_Prc)
                            .ThenBy(p => p.Tipo_Prc)
                            .ThenByDescending(p => p.DiasDeAtraso)
                            .FirstOrDefault();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Opens its own unit of work and returns the holders of sales whose installments were sent
        /// to SPC, passing the status list to the service as it is.
        /// </summary>
        public IEnumerable<IPessoaDto> ConsultarTitularesSPC(List<byte> status)
        {
            try
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IRegrasInadimplenciaService service = uow.NewService<IRegrasInadimplenciaService>();

                    return service.ConsultarTitularVendaComParcelasEnviadasSPC(status);
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
