/*
 * Finds overdue installments for automatic settlement and removes their processing-control
 * records. The two public search methods fetch a list of active rules and try them one at a time,
 * stopping at the first rule that yields a result. For each attempt they reuse one filter object
 * and overwrite its rule identifiers. The private helpers build search criteria for the data
 * service in one of two ways: from the filter's own toggles when no rule is set, or from a rule's
 * stored JSON configuration. Each method that touches the data service opens its own unit of work
 * inside a using block.
 */
#region

using Talledex.UAU.ConfigInadimplencia.DTOs.Regras;
using Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.ConfigInadimplencia.Proxy;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;

#endregion

namespace Talledex.UAU.ConfigInadimplencia.Gerenciamento
{
    public partial class InadimplenciaService : IInadimplenciaService
    {
        /// <summary>
        /// Takes rules from ConsultarRegrasDistrato(-1, tipoDistrato) and searches with action code
        /// 1. It returns a new empty list when there are no rules or when no rule yields
        /// installments. For example, with rules A, B and C, where A finds nothing and B finds
        /// three, the method returns B's three and never queries C.
        /// </summary>
        public List<IParcelaEmAtrasoDTO> BuscarParcelasParaBaixaAutomatica(short empresa, string obra, int venda, byte tipoDistrato)
        {
            try
            {
                List<IParcelaEmAtrasoDTO> listParcelas = new List<IParcelaEmAtrasoDTO>();
                var fltrNegatividade = FabricaServicos.CriarInstanciaObjeto<IFiltroNegativacaoDTO>();
                var listaRegrasDistratoAtiva = new List<Dal.Interfaces.Entity.IRegrasInadimplencia>();
                listaRegrasDistratoAtiva = this.ConsultarRegrasDistrato(-1, tipoDistrato);
                if (!listaRegrasDistratoAtiva.Any())
                {
                    return new List<IParcelaEmAtrasoDTO>();
                }

                // One rule DTO is created before the loop and mutated on every pass. Only Id_rin
                // and NumInt_rin are set, so its other properties keep their defaults for every
                // rule tried.
                fltrNegatividade.Regra = FabricaServicos.CriarInstanciaObjeto<IRegrasInadimplenciaDTO>();
                foreach (var itemRegraDistrato in listaRegrasDistratoAtiva)
                {
                    fltrNegatividade.Regra.Id_rin = itemRegraDistrato.Id_rin;
                    fltrNegatividade.Regra.NumInt_rin = itemRegraDistrato.NumInt_rin;
                    // Each pass overwrites listParcelas, so empty results from earlier rules are
                    // dropped and only the first non-empty list survives the break.
                    listParcelas = this.BuscarParcelasSPCSerasa(empresa, obra, venda, fltrNegatividade, (byte)1);
                    if (listParcelas.Any())
                    {
                        break;
                    }
                }

                if (!listParcelas.Any())
                {
                    return new List<IParcelaEmAtrasoDTO>();
                }

                return listParcelas;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Works like the list version but for a single installment identified by its six-part key.
        /// It uses renegotiation rules and action code 2. With no rules it returns the freshly
        /// created DTO rather than null. If rules exist and every search returns null, the null
        /// from the last search is returned.
        /// </summary>
        public IParcelaEmAtrasoDTO BuscarParcelaParaBaixaAutomatica(short empresa, string obra, int venda, int numParc, int numParcGer, string tipo)
        {
            try
            {
                IParcelaEmAtrasoDTO parcelaEmAtraso = FabricaServicos.CriarInstanciaObjeto<IParcelaEmAtrasoDTO>();
                var fltrNegatividade = FabricaServicos.CriarInstanciaObjeto<IFiltroNegativacaoDTO>();
                var listaRegrasDistratoAtiva = new List<Dal.Interfaces.Entity.IRegrasInadimplencia>();

                listaRegrasDistratoAtiva = this.ConsultarRegrasRenegociacao(-1);
                if (listaRegrasDistratoAtiva.Count == 0)
                {
                    return parcelaEmAtraso;
                }

                fltrNegatividade.Regra = FabricaServicos.CriarInstanciaObjeto<IRegrasInadimplenciaDTO>();
                foreach (var itemRegraDistrato in listaRegrasDistratoAtiva)
                {
                    fltrNegatividade.Regra.Id_rin = itemRegraDistrato.Id_rin;
                    fltrNegatividade.Regra.NumInt_rin = itemRegraDistrato.NumInt_rin;
                    parcelaEmAtraso = this.BuscarParcelaSPCSerasa(fltrNegatividade, (byte)2, empresa, obra, venda, numParc, numParcGer, tipo);
                    if (parcelaEmAtraso != null)
                    {
                        break;
                    }
                }

                return parcelaEmAtraso;
            }
            catch
            {
                throw;
            }
        }

        #region Métodos Privados

        /// <summary>
        /// Builds a criteria dictionary for ConsultarParcelasAReceber. When no rule is set (Regra
        /// is null or Id_rin is 0), the criteria come from the filter. When a rule is set, they
        /// come from the rule's JSON configuration, and a missing configuration, section or rule
        /// list ends the method early with an empty list.
        /// </summary>
        private List<IParcelaEmAtrasoDTO> BuscarParcelasAReceber(IFiltroNegativacaoDTO filtro)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serviceControleSPC = uow.NewService<IRegrasInadimplenciaService>();
                var pesquisa = new Dictionary<string, object>();
                var listParcelas = FabricaServicos.CriarInstanciaObjeto<List<IParcelaEmAtrasoDTO>>();
                if (filtro.Regra == null || filtro.Regra.Id_rin == 0)
                {
                    pesquisa.Add("ChaveEmpObra", filtro.EmpresaObra);
                    // The toggles are checked in priority order, so at most one delay criterion is
                    // added: NaNDias, else NouMaisDias, else MaiorNaNDias.
                    if (filtro.toggleAtrasoNaNDias)
                    {
                        pesquisa.Add("NaNDias", new Tuple<int, int>(filtro.AtrasoNaNDiasInicio, filtro.AtrasoNaNDiasFim));
                    }
                    else if (filtro.toggleAtrasoNouMaisDias)
                    {
                        pesquisa.Add("NouMaisDias", filtro.AtrasoNouMaisDias);
                    }
                    else if (filtro.toggleMaiorAtrasoNaNDias)
                    {
                        pesquisa.Add("MaiorNaNDias", new Tuple<int, int>(filtro.MaiorAtrasoNaNDiasInicio, filtro.MaiorAtrasoNaNDiasFim));
                    }
                }
                else
                {
                    var regraConfig = serviceControleSPC.ConsultarRegraConfiguracaoInadimplencia(filtro.Regra.Id_rin);
                    if (regraConfig == null)
                    {
                        return new List<IParcelaEmAtrasoDTO>();
                    }

                    var configuracaoRegras = JsonConvert.DeserializeObject<RegrasConfigOutputDTO>(regraConfig.JSON_ric);
                    if (configuracaoRegras.RegrasCadastro == null)
                    {
                        return new List<IParcelaEmAtrasoDTO>();
                    }

                    if (configuracaoRegras.RegrasCadastro.Regra == null || configuracaoRegras.RegrasCadastro.Regra.Count() == 0)
                    {
                        return new List<IParcelaEmAtrasoDTO>();
                    }

                    foreach (var itemRegra in configuracaoRegras.RegrasCadastro.Regra)
                    {
                        // The text before the first '-' in Descricao_Regra is parsed as an
                        // integer, and the value 3 marks a days-overdue range. The ContainsKey
                        // check keeps only the first such entry. For example, De "30" with empty
                        // Ate gives (30, 0), empty De with Ate "60" gives (0, 60), and De "30"
                        // with Ate "90" gives (30, 90). If both De and Ate are empty, the else
                        // branch calls int.Parse on an empty string, which throws FormatException.
                        if ((int.Parse(itemRegra.Descricao_Regra.Split('-')[0]) == 3) && !pesquisa.ContainsKey("DiasAtraso"))
                        {
                            if (!string.IsNullOrEmpty(itemRegra.De) && string.IsNullOrEmpty(itemRegra.Ate))
                            {
                                pesquisa.Add("DiasAtraso", new Tuple<int, int>(int.Parse(itemRegra.De), 0));
                            }
                            else if (string.IsNullOrEmpty(itemRegra.De) && !string.IsNullOrEmpty(itemRegra.Ate))
                            {
                                pesquisa.Add("DiasAtraso", new Tuple<int, int>(0, int.Parse(itemRegra.Ate)));
                            }
                            else
                            {
                                pesquisa.Add("DiasAtraso", new Tuple<int, int>(int.Parse(itemRegra.De), int.Parse(itemRegra.Ate)));
                            }
                        }
                    }

                    // A null Participa sends an empty ChaveEmpObra. A Participa whose EmpObra is
                    // null or empty adds no ChaveEmpObra key at all. Otherwise the key holds
                    // comma-separated "codigo|obra" pairs, such as "1|A,2|B".
                    if (configuracaoRegras.Participa == null)
                    {
                        pesquisa.Add("ChaveEmpObra", string.Empty);
                    }
                    else if (configuracaoRegras.Participa.EmpObra != null && configuracaoRegras.Participa.EmpObra.Any())
                    {
                        pesquisa.Add("ChaveEmpObra", string.Join(",", configuracaoRegras.Participa.EmpObra.Select(e => string.Format("{0}|{1}", e.codigo_emp, e.obra_emp))));
                    }
                }

                var listaParcelas = serviceControleSPC.ConsultarParcelasAReceber(pesquisa).ToList();
                if (listaParcelas == null || listaParcelas.Count == 0)
                {
                    return new List<IParcelaEmAtrasoDTO>();
                }

                // The result is sorted by company, work, sale, type, installment number and
                // generated installment number, the same order BuscarParcelasNegativadas uses.
                return listParcelas = listaParcelas.OrderBy(x => x.Empresa_prc).ThenBy(x => x.Obra_Prc).ThenBy(x => x.NumVend_prc).ThenBy(x => x.Tipo_Prc).ThenBy(x => x.NumParc_Prc).ThenBy(x => x.NumParcGer_Prc).ToList();
            }
        }

        /// <summary>
        /// Loads installments for one sale and then narrows them with exclusion rules. The action
        /// code is passed only to the rule-based exclusion path.
        /// </summary>
        private List<IParcelaEmAtrasoDTO> BuscarParcelasNegativadas(short empresa, string obra, int venda, IFiltroNegativacaoDTO filtro, byte acao)
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var serviceControleSPC = uow.NewService<IRegrasInadimplenciaService>();
                    List<IParcelaEmAtrasoDTO> listParcelas = new List<IParcelaEmAtrasoDTO>();

                    var regraConfigurada = serviceControleSPC.ConsultarRegraConfiguracaoInadimplencia(filtro.Regra.Id_rin);

                    // A nonzero rule id with no stored configuration returns an empty list before
                    // any installments are queried.
                    if (filtro.Regra.Id_rin != 0 && regraConfigurada == null)
                    {
                        return new List<IParcelaEmAtrasoDTO>();
                    }

                    listParcelas = serviceControleSPC.ConsultarParcelasSPCSerasa(empresa, obra, venda).ToList();

                    if (listParcelas == null || !listParcelas.Any())
                    {
                        return new List<IParcelaEmAtrasoDTO>();
                    }

                    // A missing rule or a rule id of 0 selects the simple filter-based exclusion.
                    // Any other rule applies that rule's exclusions using acao.
                    if (filtro.Regra == null || filtro.Regra.Id_rin == 0)
                    {
                        listParcelas = this.AplicarFiltroSimplesExclusao(listParcelas, filtro);
                    }
                    else
                    {
                        listParcelas = this.AplicarRegrasExclusao(listParcelas, filtro, acao);
                        // Every installment that survives rule-based exclusion is stamped with the
                        // rule id that selected it. Installments from the simple path keep their
                        // existing RegraUtilizada.
                        listParcelas.ForEach(p => p.RegraUtilizada = (int)filtro.Regra.Id_rin);
                    }

                    return listParcelas.OrderBy(x => x.Empresa_prc).ThenBy(x => x.Obra_Prc).ThenBy(x => x.NumVend_prc).ThenBy(x => x.Tipo_Prc).ThenBy(x => x.NumParc_Prc).ThenBy(x => x.NumParcGer_Prc).ToList();
                }
            }
            catch
            {
                throw;
            }
        }
        #endregion

        public string ConsultarConfigGerais(string item, string configuracao)
        {
            try
            {
                // A new proxy instance is obtained on every call, and its result is returned
                // unchanged.
                var InadimplenciaProxy = FabricaServicos.CriarInstanciaObjeto<IInadimplenciaProxy>();
                var confg = InadimplenciaProxy.ConsultarConfigGerais(item, configuracao);
                return confg;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Deletes the control records of all given installments inside one unit of work opened
        /// with Begin. Commit is reached only if every lookup and deletion succeeds.
        /// </summary>
        public void ExcluirRegistroControle(List<IParcelaEmAtrasoDTO> parcelas)
        {
            try
            {
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var serviceControleSPC = uow.NewService<IRegrasInadimplenciaService>();
                    uow.Begin();

                    foreach (var parcela in parcelas)
                    {
                        // Records are matched on the installment's full six-part key. All control
                        // ids found for that key are deleted in a single ExcluirControles call.
                        var registroControle = serviceControleSPC.ConsultarParcelaEmProcessamento(parcela.Empresa_prc, parcela.Obra_Prc, parcela.NumVend_prc, parcela.NumParc_Prc, parcela.NumParcGer_Prc, parcela.Tipo_Prc);
                        if (registroControle != null)
                        {
                            serviceControleSPC.ExcluirControles(registroControle.Select(p => p.Id_cspc).ToArray());
                        }
                    }

                    uow.Commit();
                }
            }
            catch
            {
                throw;
            }
        }
    }
}
