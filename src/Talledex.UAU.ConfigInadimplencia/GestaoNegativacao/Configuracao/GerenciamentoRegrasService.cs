/*
 * Application-level service for default (inadimplência) rules: each public method opens its own
 * SQL unit of work, resolves an IRegrasInadimplenciaService from it and hands the data access to
 * that service, so no state is shared between calls. The lookup methods return lists, turning an
 * empty or null result into a new empty list. A rule is stored as two rows: the rule row, whose id
 * is written as IdRin_ric on a configuration row that holds the whole IRegrasConfigDTO as one JSON
 * string. Saving, updating and deleting touch both rows between one Begin and Commit, and
 * ConsultarRegrasInadimplenciaConfig deserializes that JSON back into interface-typed DTO lists.
 * Exceptions reach the caller from every method except DeleteRegrasConfig, which reports them in
 * its result object.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;
using Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Newtonsoft.Json;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.ConfigInadimplencia.DTOs.Regras;
using Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao;

namespace Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Configuracao
{
    /// <summary>
    /// The class holds no fields, so one instance can serve any number of calls; each call creates,
    /// uses and disposes its own unit of work.
    /// </summary>
    class GerenciamentoRegrasService : IGerenciamentoRegrasService
    {
        public GerenciamentoRegrasService()
        { }

        #region Interfaces
        /// <summary>
        /// Efetua nova instancia da entidade IRegrasInadimplencia.
        /// </summary>
        /// <returns>Retorna a instancia de IRegrasInadimplencia</returns>
        public IRegrasInadimplencia CreateNew()
        {
            // Built through FabricaServicos.CriarInstanciaObjeto rather than with new, so that
            // factory chooses the concrete type behind IRegrasInadimplencia.
            return FabricaServicos.CriarInstanciaObjeto<IRegrasInadimplencia>();
        }

        /// <summary>
        /// Efetua nova instancia da interface IRegrasConfigDTO.
        /// </summary>
        /// <returns>Retorna a instancia de IRegrasConfigDTO</returns>
        public IRegrasConfigDTO RegrasConfigCreateNew()
        {
            // The DTO is returned empty; ConsultarRegrasInadimplenciaConfig checks its Participa,
            // NaoParticipa and RegrasCadastro containers for null before filling them.
            return new RegrasConfigDTO();
        }

        /// <summary>
        /// Efetua nova instancia da interface IRegraParticipacaoDTO.
        /// </summary>
        /// <returns>Retorna a instancia de IRegraParticipacaoDTO</returns>
        public IRegraParticipacaoDTO RegrasParticipacaoCreateNew()
        {
            return new RegraParticipacaoDTO();
        }

        /// <summary>
        /// Efetua nova instancia da interface IRegrasCadastradasDTO.
        /// </summary>
        /// <returns>Retorna a instancia de IRegrasCadastradasDTO</returns>
        public IRegrasCadastradasDTO RegrasCadastradasCreateNew()
        {
            return new RegrasCadastradasDTO();
        }
        #endregion

        #region Consultas
        /// <summary>
        /// Efetua consulta de empresas.
        /// </summary>
        /// <returns>Retorna as empresas cadastradas no banco de dados</returns>
        public IEnumerable<IEmpresas> ConsultarEmpresas(string usuario)
        {
            try
            {
                // The unit of work lives only for this call and is disposed when the using block
                // ends, after the result has been copied into a list.
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    // ToList materializes the rows while the unit of work is still open, so what
                    // the caller enumerates no longer depends on it.
                    var result = regrasInadimplenciaService.ConsultarEmpresas(usuario).ToList();
                    if (result.Count < 1)
                    {
                        // Zero rows return a new empty List in place of the materialized one;
                        // either way the caller gets an empty list, not null.
                        return new List<IEmpresas>();
                    }

                    return result;
                }
            }
            catch
            {
                // A bare throw rethrows the original exception with its stack trace; nothing is
                // translated or cleaned up here.
                throw;
            }
        }

        /// <summary>
        /// Efetua consulta de Empresas e Obras.
        /// </summary>
        /// <returns>Retorna as empresas e obras cadastradas no banco de dados</returns>
        public IEnumerable<IEmpresaDto> ConsultarEmpresasObras(string usuario)
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    // Same open, materialize, check and dispose pattern as ConsultarEmpresas, with
                    // usuario passed straight through; the rows come back as IEmpresaDto instead
                    // of IEmpresas.
                    var result = regrasInadimplenciaService.ConsultarEmpresasObras(usuario).ToList();
                    if (result.Count < 1)
                    {
                        return new List<IEmpresaDto>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Efetua consulta de produtos
        /// </summary>
        /// <returns>Retorna os produtos cadastrados</returns>
        public IEnumerable<IProdutos> ConsultarProdutos()
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    // Takes no parameters, so the data service decides which products are listed;
                    // an empty result again becomes a fresh empty list.
                    var result = regrasInadimplenciaService.ConsultarProdutos().ToList();
                    if (result.Count < 1)
                    {
                        return new List<IProdutos>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Calls ConsultarTiposParcelas (plural) on the data service, with the same
        /// empty-list-on-zero-rows rule as the other lookups.
        /// </summary>
        public IEnumerable<IParcelas> ConsultarTipoParcelas()
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    var result = regrasInadimplenciaService.ConsultarTiposParcelas().ToList();
                    if (result.Count < 1)
                    {
                        return new List<IParcelas>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Person categories are listed with the same pattern; the result is a materialized list,
        /// never a deferred sequence.
        /// </summary>
        public IEnumerable<ICategPessoas> ConsultarCategPessoas()
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    var result = regrasInadimplenciaService.ConsultarCategPessoas().ToList();
                    if (result.Count < 1)
                    {
                        return new List<ICategPessoas>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Billing parameters follow the same lookup pattern; no filter is passed to the data
        /// service.
        /// </summary>
        public IEnumerable<IParametroCobranca> ConsultarParametroCobranca()
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    var result = regrasInadimplenciaService.ConsultarParametroCobranca().ToList();
                    if (result.Count < 1)
                    {
                        return new List<IParametroCobranca>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Billing statuses follow the same lookup pattern and return an empty list when there are
        /// none.
        /// </summary>
        public IEnumerable<IStatusCobranca> ConsultarStatusCobranca()
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    var result = regrasInadimplenciaService.ConsultarStatusCobranca().ToList();
                    if (result.Count < 1)
                    {
                        return new List<IStatusCobranca>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Sales follow the same lookup pattern, with the sequence copied into a list before the
        /// unit of work is disposed.
        /// </summary>
        public IEnumerable<IVendas> ConsultarVendas()
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    var result = regrasInadimplenciaService.ConsultarVendas().ToList();
                    if (result.Count < 1)
                    {
                        return new List<IVendas>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// People follow the same lookup pattern; the whole list is built in memory before it is
        /// returned.
        /// </summary>
        public IEnumerable<IPessoas> ConsultarPessoas()
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    var result = regrasInadimplenciaService.ConsultarPessoas().ToList();
                    if (result.Count < 1)
                    {
                        return new List<IPessoas>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Product categories follow the same lookup pattern and close the set of parameterless
        /// lookups.
        /// </summary>
        public IEnumerable<ICategoriasDeProduto> ConsultarCategoriasDeProduto()
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    var result = regrasInadimplenciaService.ConsultarCategoriasDeProduto().ToList();
                    if (result.Count < 1)
                    {
                        return new List<ICategoriasDeProduto>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Rebuilds the saved configuration of one rule: the same id is used to find the
        /// configuration row and the rule row, and the configuration's JSON is mapped back into new
        /// concrete DTO instances.
        /// </summary>
        public IRegrasConfigDTO ConsultarRegrasInadimplenciaConfig(long idRin_ric)
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();
                    var regraConfig = regrasInadimplenciaService.ConsultarRegraConfiguracaoInadimplencia(idRin_ric);
                    // Both rows are read before the null check, so the rule query runs even when
                    // no configuration row exists.
                    var regraInad = regrasInadimplenciaService.ConsultarRegraInadimplencia(idRin_ric);
                    // Without a configuration row there is no JSON to read, so an empty DTO is
                    // returned and TipoRegra keeps the value the DTO's constructor gives it, not
                    // the -1 used below.
                    if (regraConfig == null)
                    {
                        return new RegrasConfigDTO();
                    }

                    IRegrasConfigDTO result = new RegrasConfigDTO();
                    // This instance is replaced on the next line by the deserialized one.
                    RegrasConfigOutputDTO resultJson = new RegrasConfigOutputDTO();

                    // JSON_ric is the text that GravarRegrasConfiguracao and
                    // UpdateRegrasConfiguracao write by serializing an IRegrasConfigDTO; it is
                    // read here into the concrete RegrasConfigOutputDTO, whose item types carry
                    // the column-style property names used in the Select calls below.
                    resultJson = JsonConvert.DeserializeObject<RegrasConfigOutputDTO>(regraConfig.JSON_ric);

                    // -1 stands for a configuration whose rule row was not found; otherwise the
                    // stored TipoRegra_rin is cast to sbyte.
                    if (regraInad == null)
                    {
                        result.TipoRegra = -1;
                    }
                    else
                    {
                        result.TipoRegra = (sbyte)regraInad.TipoRegra_rin;
                    }

                    // The three containers must exist before any list is assigned, because the
                    // assignments below write into result.Participa, result.NaoParticipa and
                    // result.RegrasCadastro directly and would throw on a null container.
                    if (result.Participa == null)
                        result.Participa = new RegraParticipacaoDTO();

                    if (result.NaoParticipa == null)
                        result.NaoParticipa = new RegraParticipacaoDTO();

                    if (result.RegrasCadastro == null)
                        result.RegrasCadastro = new RegrasCadastradasDTO();

                    // Each list is copied only when the JSON holds it; an absent or null list
                    // leaves the container's own default. Every JSON item becomes a new concrete
                    // DTO cast to its interface, so the built List matches the interface-typed
                    // property.
                    if (resultJson.Participa.EmpObra != null)
                        result.Participa.EmpObra = resultJson.Participa.EmpObra.Select(e => (IEmpObraDTO)new EmpObraDTO(e.codigo_emp, e.obra_emp, e.desc_emp, e.descr_obr)).ToList();

                    if (resultJson.NaoParticipa.EmpObra != null)
                        result.NaoParticipa.EmpObra = resultJson.NaoParticipa.EmpObra.Select(e => (IEmpObraDTO)new EmpObraDTO(e.codigo_emp, e.obra_emp, e.desc_emp, e.descr_obr)).ToList();

                    // Products carry number, description and unit, passed positionally to the
                    // ProdutoDTO constructor in that order.
                    if (resultJson.Participa.Produto != null)
                        result.Participa.Produto = resultJson.Participa.Produto.Select(p => (IProdutoDTO)new ProdutoDTO(p.NumProd_psc, p.Descricao_psc, p.Unidade_psc)).ToList();

                    if (resultJson.NaoParticipa.Produto != null)
                        result.NaoParticipa.Produto = resultJson.NaoParticipa.Produto.Select(p => (IProdutoDTO)new ProdutoDTO(p.NumProd_psc, p.Descricao_psc, p.Unidade_psc)).ToList();

                    // People carry code, name, type and CPF; the argument order must match the
                    // PessoaDTO constructor.
                    if (resultJson.Participa.Pessoa != null)
                        result.Participa.Pessoa = resultJson.Participa.Pessoa.Select(p => (IPessoaDTO)new PessoaDTO(p.cod_pes, p.nome_pes, p.tipo_pes, p.cpf_pes)).ToList();

                    if (resultJson.NaoParticipa.Pessoa != null)
                        result.NaoParticipa.Pessoa = resultJson.NaoParticipa.Pessoa.Select(p => (IPessoaDTO)new PessoaDTO(p.cod_pes, p.nome_pes, p.tipo_pes, p.cpf_pes)).ToList();

                    // Person and product categories share the same two source fields, code and
                    // description, but map to different DTO types.
                    if (resultJson.Participa.CategPessoas != null)
                        result.Participa.CategPessoas = resultJson.Participa.CategPessoas.Select(c => (ICategPessoaDTO)new CategPessoaDTO(c.Codigo_cger, c.Desc_cger)).ToList();

                    if (resultJson.NaoParticipa.CategPessoas != null)
                        result.NaoParticipa.CategPessoas = resultJson.NaoParticipa.CategPessoas.Select(c => (ICategPessoaDTO)new CategPessoaDTO(c.Codigo_cger, c.Desc_cger)).ToList();

                    if (resultJson.Participa.CategProduto != null)
                        result.Participa.CategProduto = resultJson.Participa.CategProduto.Select(c => (ICategProdutoDTO)new CategProdutoDTO(c.Codigo_cger, c.Desc_cger)).ToList();

                    if (resultJson.NaoParticipa.CategProduto != null)
                        result.NaoParticipa.CategProduto = resultJson.NaoParticipa.CategProduto.Select(c => (ICategProdutoDTO)new CategProdutoDTO(c.Codigo_cger, c.Desc_cger)).ToList();

                    // Eight values per billing pattern are passed positionally, so the
                    // PadraoCobrancaDTO constructor's parameter order must match Empresa_pcb
                    // through CarteiraCbc_pcb exactly as listed.
                    if (resultJson.Participa.PadraoCobranca != null)
                        result.Participa.PadraoCobranca = resultJson.Participa.PadraoCobranca.Select(p => (IPadraoCobrancaDTO)new PadraoCobrancaDTO(p.Empresa_pcb, p.Num_pcb, p.Descr_pcb, p.NumeroBanco_pcb, p.ContaBanco_pcb, p.BancoCbc_pcb, p.TipoCobrancaCbc_pcb, p.CarteiraCbc_pcb)).ToList();

                    if (resultJson.NaoParticipa.PadraoCobranca != null)
                        result.NaoParticipa.PadraoCobranca = resultJson.NaoParticipa.PadraoCobranca.Select(p => (IPadraoCobrancaDTO)new PadraoCobrancaDTO(p.Empresa_pcb, p.Num_pcb, p.Descr_pcb, p.NumeroBanco_pcb, p.ContaBanco_pcb, p.BancoCbc_pcb, p.TipoCobrancaCbc_pcb, p.CarteiraCbc_pcb)).ToList();

                    // Billing statuses map only code and description.
                    if (resultJson.Participa.StatusCobranca != null)
                        result.Participa.StatusCobranca = resultJson.Participa.StatusCobranca.Select(s => (IStatusCobrancaDTO)new StatusCobrancaDTO(s.Codigo_stc, s.Desc_stc)).ToList();
                    
                    if (resultJson.NaoParticipa.StatusCobranca != null)
                        result.NaoParticipa.StatusCobranca = resultJson.NaoParticipa.StatusCobranca.Select(s => (IStatusCobrancaDTO)new StatusCobrancaDTO(s.Codigo_stc, s.Desc_stc)).ToList();

                    // Installment types map Tipo_par, Descricao_par and TipoPara_par in that
                    // order.
                    if (resultJson.Participa.TipoParcela != null)
                        result.Participa.TipoParcela = resultJson.Participa.TipoParcela.Select(t => (ITipoParcelaDTO)new TipoParcelaDTO(t.Tipo_par, t.Descricao_par, t.TipoPara_par)).ToList();

                    if (resultJson.NaoParticipa.TipoParcela != null)
                        result.NaoParticipa.TipoParcela = resultJson.NaoParticipa.TipoParcela.Select(t => (ITipoParcelaDTO)new TipoParcelaDTO(t.Tipo_par, t.Descricao_par, t.TipoPara_par)).ToList();

                    // The source names for sales mix casings such as Obra_Ven and Num_Ven, and
                    // must match the property names on RegrasConfigOutputDTO's item type.
                    if (resultJson.Participa.Venda != null)
                        result.Participa.Venda = resultJson.Participa.Venda.Select(v => (IVendaDTO)new VendaDTO(v.Empresa_ven, v.Obra_Ven, v.Num_Ven, v.Contrato_Ven, v.Vendedor_Ven, v.Cliente_Ven, v.Data_Ven, v.Status_Ven)).ToList();

                    if (resultJson.NaoParticipa.Venda != null)
                        result.NaoParticipa.Venda = resultJson.NaoParticipa.Venda.Select(v => (IVendaDTO)new VendaDTO(v.Empresa_ven, v.Obra_Ven, v.Num_Ven, v.Contrato_Ven, v.Vendedor_Ven, v.Cliente_Ven, v.Data_Ven, v.Status_Ven)).ToList();

                    // Qualificacao is the last Participa/NaoParticipa pair. A new list type added
                    // to the DTOs needs its own pair of blocks here, or the serializer will save
                    // it but this method will never read it back.
                    if (resultJson.Participa.Qualificacao != null)
                        result.Participa.Qualificacao = resultJson.Participa.Qualificacao.Select(q => (IQualificacaoDTO)new QualificacaoDTO(q.Codigo, q.Qualifica)).ToList();

                    if (resultJson.NaoParticipa.Qualificacao != null)
                        result.NaoParticipa.Qualificacao = resultJson.NaoParticipa.Qualificacao.Select(q => (IQualificacaoDTO)new QualificacaoDTO(q.Codigo, q.Qualifica)).ToList();

                    // The registered rules replace the empty RegrasCadastradasDTO made above with
                    // one built from the Regra list; each entry becomes a RegraDTO with its code,
                    // description, De and Ate values and reference code and description.
                    if (resultJson.RegrasCadastro != null)
                        result.RegrasCadastro = new RegrasCadastradasDTO(resultJson.RegrasCadastro.Regra.Select(r => (IRegraDTO)new RegraDTO(r.Codigo_Regra, r.Descricao_Regra, r.De, r.Ate, r.Codigo_Referencia, r.Descricao_Referencia)).ToList());

                    // The returned graph is made only of new DTOs built from the JSON, so it holds
                    // no reference to the unit of work disposed after this line.
                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Efetua consulta de regras de negativação.
        /// </summary>
        /// <returns>Retorna as regras de negativacao cadastradas no banco de dados</returns>
        public IEnumerable<IRegrasInadimplencia> ConsultarRegrasInadimplencia(byte tipoRegra, sbyte integradora, byte status)
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    // Unlike the lookups above, this sequence is not copied into a list: only a
                    // null result is replaced by an empty list, and any other result is returned
                    // as the data service gave it.
                    var result = regrasInadimplenciaService.ConsultarRegrasInadimplencia(tipoRegra, integradora, status);
                    if (result == null)
                    {
                        return new List<IRegrasInadimplencia>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Efetua consulta de regras de distrato.
        /// </summary>
        /// <returns>Retorna as regras de distrato cadastradas no banco de dados</returns>
        public IEnumerable<IRegrasInadimplencia> ConsultarRegrasDistrato(sbyte integradora, byte tipoDistrato)
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    // integradora and tipoDistrato go straight to the data service; a null result
                    // becomes an empty list, and an empty sequence is returned unchanged.
                    var result = regrasInadimplenciaService.ConsultarRegrasDistrato(integradora, tipoDistrato);
                    if (result == null)
                    {
                        return new List<IRegrasInadimplencia>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Efetua consulta de regras de Renegociação.
        /// </summary>
        /// <returns>Retorna as regras de renegociação cadastradas no banco de dados</returns>
        public IEnumerable<IRegrasInadimplencia> ConsultarRegrasRenegociacao(sbyte integradora)
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    // Only integradora is passed here, with the same rule that a null result
                    // becomes an empty list.
                    var result = regrasInadimplenciaService.ConsultarRegrasRenegociacao(integradora);
                    if (result == null)
                    {
                        return new List<IRegrasInadimplencia>();
                    }

                    return result;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Efetua a consulta de regras de negativação por numero do registro.
        /// </summary>
        /// <param name="id_rin">Numero do registro</param>
        /// <returns>Retorna a regra de negativação com base no ID informado</returns>
        public IRegrasInadimplencia ConsultaRegrasPorId(long id_rin)
        {
            try
            {
                using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // The data service's result is returned directly, so a null from it reaches
                    // the caller, unlike the list queries.
                    return unitOfWork.NewService<IRegrasInadimplenciaService>().ConsultarRegraInadimplencia(id_rin);
                }
            }
            catch
            {
                throw;
            }
        }
        #endregion

        #region Delete
        /// <summary>
        /// Deletes a rule's configuration row and then its rule row in one transaction, reporting
        /// the outcome in an IResultValue instead of throwing. When no configuration row exists for
        /// value.Id_rin, nothing is deleted and the result goes back with no status or message set
        /// here.
        /// </summary>
        public IResultValue<bool> DeleteRegrasConfig<T>(T value) where T : class, IRegrasInadimplencia
        {
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Created before the try so the catch can still fill it and return it.
                IResultCreate<bool> result = ResultValueEx.NewResultValue<bool>();
                var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                try
                {
                    // The transaction opened here is committed only after both deletes have gone
                    // through.
                    unitOfWork.Begin();

                    var regrasInadimplenciaConfig = regrasInadimplenciaService.ConsultarRegraConfiguracaoInadimplencia(value.Id_rin);
                    if (regrasInadimplenciaConfig != null)
                    {
                        // A false return stops the operation with BadRequest before the rule row
                        // is touched.
                        bool resultTable = regrasInadimplenciaService.DeleteRegrasInadimplenciaConfig(regrasInadimplenciaConfig);
                        if (!resultTable)
                        {
                            result.AddResultValid(resultTable);
                            result.Status = StatusReturn.BadRequest;
                            result.AddMessage("Não foi possível excluir registro da tabela de configuração das regras de inadimplência", StatusPendencia.ErroDeSistema);
                            return result;
                        }

                        // The rule row is deleted in the same unit of work as the configuration,
                        // so both are committed together or neither is.
                        var regraInadimplencia = regrasInadimplenciaService.ConsultarRegraInadimplencia(value.Id_rin);
                        // A missing rule row is not an error; only a failed delete of an existing
                        // row aborts the unit of work and reports BadRequest.
                        if (regraInadimplencia != null && !regrasInadimplenciaService.DeleteRegrasInadimplencia(regraInadimplencia))
                        {
                            result.AddResultValid(false);
                            result.Status = StatusReturn.BadRequest;
                            result.AddMessage("Não foi possível excluir registro da tabela de regras de inadimplência", StatusPendencia.ErroDeSistema);
                            unitOfWork.Abort();
                            return result;
                        }

                        // Reached only when the configuration delete succeeded and the rule row
                        // was either deleted or absent.
                        unitOfWork.Commit();

                        // resultTable is true here, because the false case has already returned.
                        result.AddResultValid(resultTable);
                        result.Status = StatusReturn.Ok;
                        result.AddMessage("Registro deletado com sucesso!", StatusPendencia.ErroDeSistema);
                    }

                    return result;
                }
                catch (Exception ex)
                {
                    // Any exception becomes InternalServerError with the exception's message
                    // appended, and nothing is rethrown to the caller.
                    result.Status = StatusReturn.InternalServerError;
                    result.AddMessage("Erro ao deletar registro: " + ex.Message, StatusPendencia.ErroDeSistema);
                    return result;
                }
            }
        }
        #endregion

        #region Grava
        /// <summary>
        /// Efetua a gravação das regras de negativação
        /// </summary>
        /// <param name="value">Definições da regra de cobrança</param>
        /// <param name="regrasConfig">Dados serializados da regra de cobrança para cadastro na tabela do RegraConfig</param>
        /// <returns>Retorna o ID da regra de cobrança cadastrada</returns>
        public int GravarRegrasConfiguracao<T>(T value, IRegrasConfigDTO regrasConfig) where T : class, IRegrasInadimplencia
        {
            // Inserts a new rule and its configuration. The rule row is written first because its
            // returned id becomes IdRin_ric of the configuration row, and both writes sit between
            // one Begin and Commit; value.Id_rin is never read.
            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    // A fresh entity from the data service is filled from value instead of saving
                    // value itself, so the caller supplies only the description, integrator
                    // number, active flag and rule type.
                    IRegrasInadimplencia equipe = regrasInadimplenciaService.CreateNewInadimplencia();

                    unitOfWork.Begin();
                    equipe.DescRegraInad_rin = value.DescRegraInad_rin;
                    equipe.NumInt_rin = value.NumInt_rin;
                    equipe.Ativo_rin = value.Ativo_rin;
                    equipe.TipoRegra_rin = value.TipoRegra_rin;
                    // The creation date and user come from the clock and the current security
                    // context; any such fields on value are ignored.
                    equipe.DtCad_rin = DateTime.Now;
                    equipe.UsrCad_rin = ContextoSeguranca.UsuarioUAU;

                    // The id returned here is needed before the configuration row can be built.
                    var idRin = regrasInadimplenciaService.GravarInadimplencia(equipe);

                    IRegrasInadimplenciaConfig regraConfig = regrasInadimplenciaService.CreateNewInadimplenciaConfig();

                    regraConfig.IdRin_ric = idRin;
                    // The whole DTO graph is stored as one JSON string.
                    // ConsultarRegrasInadimplenciaConfig reads it back through
                    // RegrasConfigOutputDTO, so property names here must stay aligned with that
                    // class.
                    regraConfig.JSON_ric = JsonConvert.SerializeObject(regrasConfig);
                    regraConfig.DtCad_ric = DateTime.Now;
                    regraConfig.UsrCad_ric = ContextoSeguranca.UsuarioUAU;

                    regrasInadimplenciaService.GravarInadimplenciaConfig(regraConfig);

                    // Commit is reached only if both inserts returned without throwing; on an
                    // exception the using block disposes the unit of work without a Commit before
                    // the exception is rethrown.
                    unitOfWork.Commit();

                    return idRin;
                }
            }
            catch
            {
                throw;
            }

        }

        /// <summary>
        /// Efetua a atualização das regras de cobrança.
        /// </summary>
        /// <param name="value">Definição da regra de cobrança</param>
        /// <param name="regrasConfig">Dados serializados da regra de cobrança para atualização</param>
        public void UpdateRegrasConfiguracao<T>(T value, IRegrasConfigDTO regrasConfig) where T : class, IRegrasInadimplencia
        {
            // Overwrites an existing rule and its configuration in one transaction, both found by
            // value.Id_rin; if the rule row does not exist, the transaction is aborted and the
            // method returns without a signal.
            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // Begin runs before the reads here, so the lookups belong to the same
                    // transaction as the updates.
                    unitOfWork.Begin();
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();
                    var regrasInadimplencia = regrasInadimplenciaService.ConsultarRegraInadimplencia(value.Id_rin);

                    if (regrasInadimplencia == null)
                    {
                        unitOfWork.Abort();
                        return;
                    }

                    regrasInadimplencia.DescRegraInad_rin = value.DescRegraInad_rin;
                    regrasInadimplencia.Ativo_rin = value.Ativo_rin;
                    regrasInadimplencia.NumInt_rin = value.NumInt_rin;
                    regrasInadimplencia.TipoRegra_rin = value.TipoRegra_rin;
                    // Only the alteration date and user are stamped; the creation fields keep the
                    // values already stored on the loaded entity.
                    regrasInadimplencia.DtAlt_rin = DateTime.Now;
                    regrasInadimplencia.UsrAlt_rin = ContextoSeguranca.UsuarioUAU;

                    regrasInadimplenciaService.AlterarInadimplencia(regrasInadimplencia);

                    var regrasInadimplenciaConfig = regrasInadimplenciaService.ConsultarRegraConfiguracaoInadimplencia(value.Id_rin);

                    // The id is cast to int for IdRin_ric, matching the int id that
                    // GravarRegrasConfiguracao returns.
                    regrasInadimplenciaConfig.IdRin_ric = (int)value.Id_rin;
                    // The stored JSON is replaced whole, not merged, so the configuration ends up
                    // exactly as regrasConfig serializes.
                    regrasInadimplenciaConfig.JSON_ric = JsonConvert.SerializeObject(regrasConfig);
                    regrasInadimplenciaConfig.DtAlt_ric = DateTime.Now;
                    regrasInadimplenciaConfig.UsrAlt_ric = ContextoSeguranca.UsuarioUAU;

                    regrasInadimplenciaService.AlterarInadimplenciaConfig(regrasInadimplenciaConfig);

                    unitOfWork.Commit();
                }
            }
            catch
            {
                throw;
            }
        }
        #endregion

        #region Validação
        /// <summary>
        /// A rule may be deleted only when the data service returns no record of sent installments
        /// for it; any non-null result, whatever it holds, answers false.
        /// </summary>
        public bool RegraPodeSerExcluida(long id_rin)
        {
            try
            {
                ISPCSerasa serasa;
                // The unit of work is closed before the answer is worked out; only the returned
                // object is kept past the using block.
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var regrasInadimplenciaService = unitOfWork.NewService<IRegrasInadimplenciaService>();

                    serasa = regrasInadimplenciaService.ConsultarQuantidadeParcelasEnviadas(id_rin);
                }

                if (serasa == null)
                    return true;

                return false;
            }
            catch
            {
                throw;
            }
        }
        #endregion
    }
}
