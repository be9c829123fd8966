/*
 * Translates credit-bureau settings between the JSON documents kept in integration-config rows and
 * the DTOs the configuration screens work with. Read paths load one row or a status-filtered list
 * through the data service, deserialize Valor_intc and copy each field into a DTO, taking Id and
 * Status from the row and decrypting operator passwords on the way out. Write paths build a new
 * row from the DTO, or rebuild the document from the stored JSON plus the incoming values, after
 * resolving or creating the bureau's integration row. Configurations refer to operators only by
 * row id, so operator rows have to exist before a configuration lists them, an order the migration
 * methods follow. Many public methods call each other, and each nested call opens and commits its
 * own unit of work, so a multi-step operation is a sequence of separate commits.
 */
namespace Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Configuracao
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Dal.Contracts;
    using Dal.Contracts.Services;
    using Dal.Interfaces.Dto;
    using Dal.Interfaces.Entity;
    using DTOs;
    using Enumeradores;
    using Newtonsoft.Json;
    using Injector.Clientes;
    using Interfaces;
    using ConfigInadimplencia.Interfaces;
    using Helpers;
    using Proxy;
    using UAU.Interfaces.Infra.Criptografia;

    /// <summary>
    /// Application service for the credit-bureau integrations. Each bureau configuration and each
    /// bureau operator is stored as a JSON document in Valor_intc of an integration-config row. The
    /// row's Configuracao_intc tag tells the two kinds apart. Every public method opens its own
    /// unit of work, so nothing here shares a transaction with its caller.
    /// </summary>
    internal class IntegracaoService : IIntegracaoService
    {
        /// <summary>
        /// Assigned once in the constructor and used only through its AlgorithmAes member, by the
        /// two AES helpers near the end of the class. Every read that returns a password and every
        /// caller that sends a password to the proxy goes through that member.
        /// </summary>
        private readonly IUAUCriptografia _crip;
        /// <summary>
        /// Only the two list lookups that call ListarMotivoExclusao and ListarNaturezaInclusao
        /// touch this proxy. No other method in the class makes a live bureau call, so all other
        /// methods depend only on the database.
        /// </summary>
        private readonly IInadimplenciaProxy _proxy;

        /// <summary>
        /// Both collaborators come from the service factory. The AES helper is used for every
        /// operator password that is read or written here, and the proxy for the live bureau calls.
        /// </summary>
        public IntegracaoService()
        {
            _crip = FabricaServicos.CriarInstanciaObjeto<IUAUCriptografia>();
            _proxy = FabricaServicos.CriarInstanciaObjeto<IInadimplenciaProxy>();
        }

        #region Criar Novos DTOs
        /// <summary>
        /// These factory methods hand out a fresh concrete DTO behind its interface on every call.
        /// Callers can then build input for the insert and update methods without referencing the
        /// concrete types. Each instance starts with the type's default values and is not tied to
        /// any stored row until it is saved.
        /// </summary>
        public IInadimplenciaDTO InadimplenciaCreateNew()
        {
            return new InadimplenciaDTO();
        }

        public IInadimplenciaOperadorDTO InadimplenciaOperadorCreateNew()
        {
            return new InadimplenciaOperadorDTO();
        }

        public IInadimplenciaEmpresaDTO InadimplenciaEmpresaCreateNew()
        {
            return new InadimplenciaEmpresaDTO();
        }

        public IUsuarioOperadorDTO UsuarioOperadorCreateNew()
        {
            return new UsuarioOperadorDTO();
        }

        /// <summary>
        /// Returns a new, empty, mutable list that a caller can fill with user links before
        /// assigning it to an operator DTO and saving it.
        /// </summary>
        public List<IUsuarioOperadorDTO> UsuarioOperadorListCreateNew()
        {
            return new List<IUsuarioOperadorDTO>();
        }

        public IEmpreendimentoOperadorDTO EmpreendimentoOperadorCreateNew()
        {
            return new EmpreendimentoOperadorDTO();
        }

        /// <summary>
        /// Like the user-list factory, this gives an empty list of project links for the caller to
        /// fill before an operator is saved.
        /// </summary>
        public List<IEmpreendimentoOperadorDTO> EmpreendimentoOperadorListCreateNew()
        {
            return new List<IEmpreendimentoOperadorDTO>();
        }
        #endregion

        #region Buscar
        /// <summary>
        /// Returns the integration rows the data service lists, with no filtering.
        /// BuscarIdIntegracao reloads this whole list and searches it by name each time it maps a
        /// bureau code to an integration id.
        /// </summary>
        public IEnumerable<IIntegracao> BuscarIntegracoesInadimplencia()
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService serviceConfigInadimplencia = unit.NewService<IConfigInadimplenciaService>();

                    return serviceConfigInadimplencia.BuscarIntegracoesInadimplencia();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Loads one configuration by row id and rebuilds its DTO from the stored JSON. Company
        /// descriptions are resolved against the companies visible to `usuario`, and operator ids
        /// are passed through untouched.
        /// </summary>
        public IInadimplenciaDTO BuscarInadimplenciaConfiguracao(int idConfiguracao, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService serviceConfigInadimplencia = unit.NewService<IConfigInadimplenciaService>();
                    // Both queries run before the existence check below, so the company list is
                    // fetched even when the id matches no row.
                    IIntegracaoConfig configuracao = serviceConfigInadimplencia.BuscarIntegracaoConfig(idConfiguracao);
                    IEnumerable<IEmpresas> listaEmpresas = serviceConfigInadimplencia.BuscarEmpresas(usuario);

                    // A missing row or Num_intc 0 yields an empty DTO with Id 0. Callers treat Id
                    // 0 as "not found".
                    if (configuracao is null || configuracao.Num_intc == 0)
                    {
                        return new InadimplenciaDTO();
                    }

                    IInadimplenciaDTO inadimplencia = new InadimplenciaDTO();
                    InadimplenciaOutputDTO inadimplenciaEntity = new InadimplenciaOutputDTO();

                    // With the default serializer settings, JSON properties that the output DTO
                    // lacks are ignored and absent ones keep their defaults. Documents written
                    // with fewer fields therefore still load, with the missing values at their
                    // type defaults.
                    inadimplenciaEntity = JsonConvert.DeserializeObject<InadimplenciaOutputDTO>(configuracao.Valor_intc);

                    inadimplencia.Descricao = inadimplenciaEntity.Descricao;
                    inadimplencia.Integradora = inadimplenciaEntity.Integradora;
                    inadimplencia.Endereco = inadimplenciaEntity.Endereco;
                    inadimplencia.Porta = inadimplenciaEntity.Porta;

                    if (inadimplenciaEntity.Empresas != null && inadimplenciaEntity.Empresas.Length > 0)
                    {
                        // Descriptions are not stored. They are looked up in the companies visible
                        // to `usuario`, and a company outside that list gets a null description.
                        inadimplencia.Empresas = inadimplenciaEntity.Empresas.Select(e => new InadimplenciaEmpresaDTO
                                                                                          {
                                                                                              Id = e.Id,
                                                                                              Descricao = listaEmpresas.Where(emps => emps.Codigo_emp == e.Id).Select(emps => emps.Desc_emp).FirstOrDefault(),
                                                                                              UsrCadastro = e.UsrCadastro,
                                                                                              DtCadastro = e.DtCadastro
                                                                                          })
                                                         .ToArray();
                    }

                    // Operadores is an array of operator row ids. When the stored array is null or
                    // empty, the DTO keeps its own default for the property instead of receiving
                    // an empty array.
                    if (inadimplenciaEntity.Operadores != null && inadimplenciaEntity.Operadores.Length > 0)
                    {
                        inadimplencia.Operadores = inadimplenciaEntity.Operadores;
                    }

                    // The remaining settings are copied one to one. A property added to the stored
                    // document has to be copied here and in the list overload below, or it will
                    // not appear in the DTOs these readers return.
                    inadimplencia.Sistema = inadimplenciaEntity.Sistema;
                    inadimplencia.TipoComunicado = inadimplenciaEntity.TipoComunicado;
                    inadimplencia.TipoDocumento = inadimplenciaEntity.TipoDocumento;
                    inadimplencia.MotivoBaixa = inadimplenciaEntity.MotivoBaixa;
                    inadimplencia.IdOcorrencia = inadimplenciaEntity.IdOcorrencia;
                    inadimplencia.AplicarBloqueio = inadimplenciaEntity.AplicarBloqueio;
                    inadimplencia.LimiteEnvioRegistro = inadimplenciaEntity.LimiteEnvioRegistro;
                    inadimplencia.DtInicioContagem = inadimplenciaEntity.DtInicioContagem;
                    inadimplencia.QtdDiasReinicioContagem = inadimplenciaEntity.QtdDiasReinicioContagem;
                    inadimplencia.UsrCadastro = inadimplenciaEntity.UsrCadastro;
                    inadimplencia.DtCadastro = inadimplenciaEntity.DtCadastro;
                    inadimplencia.UsrAlteracao = inadimplenciaEntity.UsrAlteracao;
                    inadimplencia.DtAlteracao = inadimplenciaEntity.DtAlteracao;
                    // Id and Status come from the row, not from the JSON, so toggling the row's
                    // active flag is reflected without rewriting the document.
                    inadimplencia.Id = configuracao.Num_intc;
                    inadimplencia.Status = (byte)(configuracao.Ativo_intc ? 1 : 0);

                    return inadimplencia;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the configurations of one bureau code among the rows that match statusFiltro.
        /// Each row is rebuilt the same way as in the single-id overload, with company descriptions
        /// resolved for `usuario`.
        /// </summary>
        public IEnumerable<IInadimplenciaDTO> BuscarInadimplenciaConfiguracao(byte statusFiltro, byte integradora, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IEnumerable<IInadimplenciaDTO> listaInadimplenciaConfiguracao = FabricaServicos.CriarInstanciaObjeto<IEnumerable<IInadimplenciaDTO>>();
                    IConfigInadimplenciaService serviceConfigInadimplencia = unit.NewService<IConfigInadimplenciaService>();
                    // The rows are materialized with ToList, so the empty check and the projection
                    // below both work on a single result of the query.
                    List<IIntegracaoConfigDTO> listaConfigsInadimplencia = serviceConfigInadimplencia.BuscarIntegracaoConfiguracao(statusFiltro).ToList();
                    IEnumerable<IEmpresas> listaEmpresas = serviceConfigInadimplencia.BuscarEmpresas(usuario);

                    IEnumerable<IOcorrencia> listaOcorrencias = serviceConfigInadimplencia.BuscarOcorrencias();

                    // An empty status-filter result returns a new concrete empty list before any
                    // projection is built, so callers never see null.
                    if (listaConfigsInadimplencia is null || listaConfigsInadimplencia.Count() == 0)
                    {
                        return new List<IInadimplenciaDTO>();
                    }

                    // The projection is deferred. Its JSON parsing and the integradora filter run
                    // when the result is enumerated, first by the Count below and again by the
                    // caller.
                    listaInadimplenciaConfiguracao = listaConfigsInadimplencia.Select(c =>
                    {
                        IInadimplenciaDTO inadimplencia = new InadimplenciaDTO();
                        InadimplenciaOutputDTO inadimplenciaEntity = new InadimplenciaOutputDTO();

                        // Each row is parsed separately inside the projection. A row whose
                        // Valor_intc is not valid JSON makes the enumeration throw at that row,
                        // wherever the enumeration happens.
                        inadimplenciaEntity = JsonConvert.DeserializeObject<InadimplenciaOutputDTO>(c.Valor_intc);

                        inadimplencia.Descricao = inadimplenciaEntity.Descricao;
                        inadimplencia.Integradora = inadimplenciaEntity.Integradora;
                        inadimplencia.Endereco = inadimplenciaEntity.Endereco;
                        inadimplencia.Porta = inadimplenciaEntity.Porta;

                        if (inadimplenciaEntity.Empresas != null && inadimplenciaEntity.Empresas.Length > 0)
                        {
                            inadimplencia.Empresas = inadimplenciaEntity.Empresas.Select(e => new InadimplenciaEmpresaDTO
                                                                                              {
                                                                                                  Id = e.Id,
                                                                                                  Descricao = listaEmpresas.Where(emps => emps.Codigo_emp == e.Id).Select(emps => emps.Desc_emp).FirstOrDefault(),
                                                                                                  UsrCadastro = e.UsrCadastro,
                                                                                                  DtCadastro = e.DtCadastro
                                                                                              })
                                                             .ToArray();
                        }

                        if (inadimplenciaEntity.Operadores != null && inadimplenciaEntity.Operadores.Length > 0)
                        {
                            inadimplencia.Operadores = inadimplenciaEntity.Operadores;
                        }

                        inadimplencia.Sistema = inadimplenciaEntity.Sistema;
                        inadimplencia.TipoComunicado = inadimplenciaEntity.TipoComunicado;
                        inadimplencia.TipoDocumento = inadimplenciaEntity.TipoDocumento;
                        inadimplencia.MotivoBaixa = inadimplenciaEntity.MotivoBaixa;
                        inadimplencia.IdOcorrencia = inadimplenciaEntity.IdOcorrencia;
                        inadimplencia.AplicarBloqueio = inadimplenciaEntity.AplicarBloqueio;
                        inadimplencia.LimiteEnvioRegistro = inadimplenciaEntity.LimiteEnvioRegistro;
                        inadimplencia.DtInicioContagem = inadimplenciaEntity.DtInicioContagem;
                        inadimplencia.QtdDiasReinicioContagem = inadimplenciaEntity.QtdDiasReinicioContagem;
                        inadimplencia.UsrCadastro = inadimplenciaEntity.UsrCadastro;
                        inadimplencia.DtCadastro = inadimplenciaEntity.DtCadastro;
                        inadimplencia.UsrAlteracao = inadimplenciaEntity.UsrAlteracao;
                        inadimplencia.DtAlteracao = inadimplenciaEntity.DtAlteracao;
                        inadimplencia.Id = c.Num_intc;
                        inadimplencia.Status = (byte)(c.Ativo_intc ? 1 : 0);

                        return inadimplencia;
                    }).Where(i => i.Integradora == integradora);

                    if (listaInadimplenciaConfiguracao.Count() == 0)
                    {
                        return new List<IInadimplenciaDTO>();
                    }

                    // The deferred query itself is returned, so each later enumeration parses
                    // every row's JSON again. Callers that iterate more than once can materialize
                    // the result with ToList first.
                    return listaInadimplenciaConfiguracao;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Resolves the operator rows linked to one configuration. The configuration is found
        /// through the list overload, so it is seen only when it matches both statusFiltro and
        /// integradora.
        /// </summary>
        public IEnumerable<IInadimplenciaOperadorDTO> BuscarOperadoresDaConfiguracao(byte statusFiltro, byte integradora, int idConfiguracao, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IEnumerable<IInadimplenciaOperadorDTO> listaOperadoresConfiguracao = FabricaServicos.CriarInstanciaObjeto<IEnumerable<IInadimplenciaOperadorDTO>>();
                    IInadimplenciaDTO configInadimplencia = FabricaServicos.CriarInstanciaObjeto<IInadimplenciaDTO>();
                    IConfigInadimplenciaService serviceConfigInadimplencia = unit.NewService<IConfigInadimplenciaService>();
                    // This call opens a separate unit of work of its own while the one above is
                    // still open.
                    IEnumerable<IInadimplenciaDTO> listaConfigInadimplencia = BuscarInadimplenciaConfiguracao(statusFiltro, integradora, usuario);
                    // Operator rows are fetched with the same statusFiltro as the configurations.
                    // Only operators returned by that filter can take part in the join below.
                    IEnumerable<IIntegracaoConfig> listaOperadores = serviceConfigInadimplencia.BuscarIntegracaoConfigOperador(statusFiltro);

                    if (listaConfigInadimplencia != null)
                    {
                        // Picking by id from the filtered list yields null when the id exists but
                        // belongs to another bureau or falls outside the status filter. That case
                        // is then handled the same way as a missing row.
                        configInadimplencia = listaConfigInadimplencia.Where(c => c.Id == idConfiguracao)
                                                                      .FirstOrDefault();
                    }

                    // No operators are returned when the configuration is absent, has Id 0, lists
                    // none, or the operator query came back empty.
                    if (configInadimplencia == null || configInadimplencia.Id == 0 || (listaOperadores is not null && listaOperadores.Count() == 0) || configInadimplencia.Operadores == null)
                    {
                        return new List<IInadimplenciaOperadorDTO>();
                    }

                    // Inner join on row id: only operator rows whose id appears in the
                    // configuration's list are kept, in operator-row order. Ids with no matching
                    // row are dropped.
                    return listaOperadores.Join(configInadimplencia.Operadores,
                                                operador => operador.Num_intc,
                                                idOperador => idOperador,
                                                (operador, idOperador) => operador)
                                          .Select(o =>
                                           {
                                               // Each joined row is rebuilt from its own JSON. For
                                               // stored ids [5, 9, 12] and operator rows 5, 7 and
                                               // 9, this runs for rows 5 and 9 only: 12 has no row
                                               // and 7 is not linked.
                                               IInadimplenciaOperadorDTO operador = new InadimplenciaOperadorDTO();
                                               InadimplenciaOperadorOutputDTO operadorEntity = new();

                                               operadorEntity = JsonConvert.DeserializeObject<InadimplenciaOperadorOutputDTO>(o.Valor_intc);

                                               // Id and Status come from the row, as they do for
                                               // configurations, so the row's active flag is what
                                               // the screen sees.
                                               operador.Id = o.Num_intc;
                                               operador.Integradora = operadorEntity.Integradora;
                                               operador.Status = (byte)(o.Ativo_intc ? 1 : 0);
                                               operador.CodAcesso = operadorEntity.CodAcesso;
                                               operador.Operador = operadorEntity.Operador;
                                               // An empty stored password stays empty and is not
                                               // passed to the decryptor.
                                               operador.Senha = string.IsNullOrEmpty(operadorEntity.Senha) ? string.Empty : DescriptografaSenhaAes(operadorEntity.Senha);
                                               operador.UsrCadastro = operadorEntity.UsrCadastro;
                                               operador.DtCadastro = operadorEntity.DtCadastro;
                                               operador.UsrAlteracao = operadorEntity.UsrAlteracao;
                                               operador.DtAlteracao = operadorEntity.DtAlteracao;

                                               // This branch does not check Empreendimentos or
                                               // Usuarios for null, unlike
                                               // BuscarInadimplenciaOperador.
                                               operador.Empreendimentos = operadorEntity.Empreendimentos.Select(u =>
                                               {
                                                   // Project entries are made through the service
                                                   // factory, so their concrete type is whatever the
                                                   // factory binds to the interface.
                                                   IEmpreendimentoOperadorDTO empreendimento = FabricaServicos.CriarInstanciaObjeto<IEmpreendimentoOperadorDTO>();

                                                   empreendimento.Empresa = u.Empresa;
                                                   // Each project triggers two more lookups, each
                                                   // opening its own unit of work.
                                                   empreendimento.Descricao = BuscarDescricaoEmpresa(u.Empresa, usuario);
                                                   empreendimento.Obra = u.Obra;
                                                   empreendimento.DescObra = BuscarDescricaoObra(u.Obra);
                                                   empreendimento.UsrCadastro = u.UsrCadastro;
                                                   empreendimento.DtCadastro = u.DtCadastro;

                                                   return empreendimento;
                                               }).ToList();

                                               operador.Usuarios = operadorEntity.Usuarios.Select(u =>
                                               {
                                                   IUsuarioOperadorDTO usuarioOperador = FabricaServicos.CriarInstanciaObjeto<UsuarioOperadorDTO>();

                                                   usuarioOperador.Login = u.Login;
                                                   usuarioOperador.UsrCadastro = u.UsrCadastro;
                                                   usuarioOperador.DtCadastro = u.DtCadastro;

                                                   return usuarioOperador;
                                               }).ToList();

                                               return operador;
                                           });
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Loads one operator by row id, decrypting its password and resolving descriptions for
        /// each linked project. A missing row, or Num_intc 0, yields an empty DTO whose fields stay
        /// at their defaults.
        /// </summary>
        public IInadimplenciaOperadorDTO BuscarInadimplenciaOperador(int id)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // Created before the lookup so that the not-found branch can return it empty.
                    InadimplenciaOperadorDTO inadimplenciaOperador = new InadimplenciaOperadorDTO();
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfigOperador = service.BuscarIntegracaoConfig(id);

                    if (integracaoConfigOperador is null || integracaoConfigOperador.Num_intc == 0)
                    {
                        return inadimplenciaOperador;
                    }

                    InadimplenciaOperadorOutputDTO operador = new InadimplenciaOperadorOutputDTO();

                    operador = JsonConvert.DeserializeObject<InadimplenciaOperadorOutputDTO>(integracaoConfigOperador.Valor_intc);
                    
                    inadimplenciaOperador.Id = integracaoConfigOperador.Num_intc;
                    inadimplenciaOperador.Integradora = operador.Integradora;
                    inadimplenciaOperador.Status = (byte)(integracaoConfigOperador.Ativo_intc ? 1 : 0);
                    inadimplenciaOperador.CodAcesso = operador.CodAcesso;
                    inadimplenciaOperador.Operador = operador.Operador;
                    inadimplenciaOperador.Senha = string.IsNullOrEmpty(operador.Senha) ? string.Empty : DescriptografaSenhaAes(operador.Senha);
                    inadimplenciaOperador.UsrCadastro = operador.UsrCadastro;
                    inadimplenciaOperador.DtCadastro = operador.DtCadastro;
                    inadimplenciaOperador.UsrAlteracao = operador.UsrAlteracao;
                    inadimplenciaOperador.DtAlteracao = operador.DtAlteracao;
                    // CodEmpVinculada is read only here. It is the old-layout field used by the
                    // project migration.
                    inadimplenciaOperador.CodEmpVinculada = operador.CodEmpVinculada;

                    // Null lists in the stored JSON are left at the DTO's defaults rather than
                    // replaced by empty lists. Callers that add to Empreendimentos or Usuarios
                    // rely on the stored document having had them.
                    if (operador.Empreendimentos != null)
                    {
                        inadimplenciaOperador.Empreendimentos = operador.Empreendimentos.Select(u =>
                        {
                            IEmpreendimentoOperadorDTO empreendimento = FabricaServicos.CriarInstanciaObjeto<IEmpreendimentoOperadorDTO>();

                            // Company and project descriptions are resolved one entry at a time,
                            // each call opening a unit of work, so the cost grows with the number
                            // of linked projects.
                            empreendimento.Empresa = u.Empresa;
                            // An empty user is passed for the company description. What that means
                            // for visibility is decided by the data service.
                            empreendimento.Descricao = BuscarDescricaoEmpresa(u.Empresa, string.Empty);
                            empreendimento.Obra = u.Obra;
                            empreendimento.DescObra = BuscarDescricaoObra(u.Obra);
                            empreendimento.UsrCadastro = u.UsrCadastro;
                            empreendimento.DtCadastro = u.DtCadastro;

                            return empreendimento;
                        }).ToList();
                    }

                    if (operador.Usuarios != null)
                    {
                        inadimplenciaOperador.Usuarios = operador.Usuarios.Select(u =>
                        {
                            UsuarioOperadorDTO usuario = new UsuarioOperadorDTO();

                            usuario.Login = u.Login;
                            usuario.UsrCadastro = u.UsrCadastro;
                            usuario.DtCadastro = u.DtCadastro;

                            return usuario;
                        }).ToList<IUsuarioOperadorDTO>();
                    }

                    return inadimplenciaOperador;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the operators for the status filter, optionally limited to one bureau when
        /// `integradora` is set. Project entries here carry no descriptions.
        /// </summary>
        public IEnumerable<IInadimplenciaOperadorDTO> BuscarInadimplenciaOperadores(byte statusFiltro, byte? integradora, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IEnumerable<IInadimplenciaOperadorDTO> operadores = FabricaServicos.CriarInstanciaObjeto<IEnumerable<IInadimplenciaOperadorDTO>>();
                    IConfigInadimplenciaService serviceConfiguracao = unit.NewService<IConfigInadimplenciaService>();
                    // This overload makes no description lookups, so it needs only this one query.
                    // The per-operator lookups further down build on it with status 2 and no
                    // bureau filter, and add descriptions themselves.
                    IEnumerable<IIntegracaoConfig> listaConfig = serviceConfiguracao.BuscarIntegracaoConfigOperador(statusFiltro);

                    if (listaConfig is null || listaConfig.Count() == 0)
                    {
                        return new List<IInadimplenciaOperadorDTO>();
                    }

                    // The projection is lazy. Passwords are decrypted every time the result is
                    // enumerated, and the per-operator callers below enumerate it again with
                    // Where, Count or FirstOrDefault.
                    operadores = listaConfig.Select(o =>
                                             {
                                                 InadimplenciaOperadorOutputDTO operadorEntity = new InadimplenciaOperadorOutputDTO();
                                                 InadimplenciaOperadorDTO operador = new InadimplenciaOperadorDTO();

                                                 operadorEntity = JsonConvert.DeserializeObject<InadimplenciaOperadorOutputDTO>(o.Valor_intc);

                                                 operador.Id = o.Num_intc;
                                                 operador.Integradora = operadorEntity.Integradora;
                                                 operador.Status = (byte)(o.Ativo_intc ? 1 : 0);
                                                 operador.CodAcesso = operadorEntity.CodAcesso;
                                                 operador.Operador = operadorEntity.Operador;
                                                 operador.Senha = string.IsNullOrEmpty(operadorEntity.Senha) ? string.Empty : DescriptografaSenhaAes(operadorEntity.Senha);
                                                 operador.UsrCadastro = operadorEntity.UsrCadastro;
                                                 operador.DtCadastro = operadorEntity.DtCadastro;
                                                 operador.UsrAlteracao = operadorEntity.UsrAlteracao;
                                                 operador.DtAlteracao = operadorEntity.DtAlteracao;

                                                 if (operadorEntity.Empreendimentos != null)
                                                 {
                                                     operador.Empreendimentos = operadorEntity.Empreendimentos.Select(u =>
                                                     {
                                                         IEmpreendimentoOperadorDTO empreendimento = FabricaServicos.CriarInstanciaObjeto<IEmpreendimentoOperadorDTO>();

                                                         empreendimento.Empresa = u.Empresa;
                                                         empreendimento.Obra = u.Obra;
                                                         empreendimento.UsrCadastro = u.UsrCadastro;
                                                         empreendimento.DtCadastro = u.DtCadastro;

                                                         return empreendimento;
                                                     }).ToList();
                                                 }

                                                 if (operadorEntity.Usuarios != null)
                                                 {
                                                     operador.Usuarios = operadorEntity.Usuarios.Select(u =>
                                                     {
                                                         UsuarioOperadorDTO usuarioOperador = new UsuarioOperadorDTO();

                                                         usuarioOperador.Login = u.Login;
                                                         usuarioOperador.UsrCadastro = u.UsrCadastro;
                                                         usuarioOperador.DtCadastro = u.DtCadastro;

                                                         return usuarioOperador;
                                                     }).ToList<IUsuarioOperadorDTO>();
                                                 }

                                                 return operador;
                                             });

                    // A null integradora means every bureau.
                    if (integradora != null)
                    {
                        // The byte property is compared with the nullable argument through lifted
                        // equality, which is plain equality once integradora has a value. The
                        // filter is chained onto the lazy projection, so it is evaluated at
                        // enumeration too.
                        operadores = operadores.Where(o => o.Integradora == integradora);
                    }

                    return operadores;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Lists the companies visible to `usuario` that the given configuration does not link yet.
        /// All of them are returned when the configuration is not found or has no companies.
        /// </summary>
        public IEnumerable<IInadimplenciaPopUpDTO> BuscarEmpresas(byte statusFiltro, byte integradora, int idConfiguracao, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IEnumerable<IInadimplenciaPopUpDTO> listaEmpresa = FabricaServicos.CriarInstanciaObjeto<IEnumerable<IInadimplenciaPopUpDTO>>();
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    // Because the configuration comes from the list overload, one of another
                    // bureau or outside statusFiltro counts as not found here, and every visible
                    // company is offered.
                    IInadimplenciaDTO config = BuscarInadimplenciaConfiguracao(statusFiltro, integradora, usuario)
                                               .Where(c => c.Id == idConfiguracao)
                                               .FirstOrDefault();

                    // This is the same per-user company query that supplies descriptions
                    // elsewhere, so only companies visible to `usuario` are ever offered.
                    IEnumerable<IEmpresas> listaEmpresas = service.BuscarEmpresas(usuario);
                    
                    if (listaEmpresas is null || listaEmpresas.Count() == 0)
                    {
                        return new List<IInadimplenciaPopUpDTO>();
                    }

                    if (config is null || config.Empresas is null)
                    {
                        listaEmpresa = listaEmpresas.Select(emp =>
                        {
                            IInadimplenciaPopUpDTO empresa = FabricaServicos.CriarInstanciaObjeto<InadimplenciaPopUpDTO>();

                            empresa.Id = emp.Codigo_emp;
                            // The description is looked up again in the list the item came from.
                            // With unique company codes, it equals that company's own Desc_emp.
                            empresa.Descricao = listaEmpresas.Where(emps => emps.Codigo_emp == emp.Codigo_emp).Select(emps => emps.Desc_emp).FirstOrDefault();

                            return empresa;
                        });
                    }
                    else
                    {
                        // Anti-join: keeps only the companies with no matching entry in
                        // config.Empresas.
                        listaEmpresa = listaEmpresas.GroupJoin(config.Empresas,
                                                               empresa => empresa.Codigo_emp,
                                                               empresaConfigurada => empresaConfigurada.Id,
                                                               (empresa, gj) => new { empresa, gj })
                                                    .Where(c => c.gj.Count() == 0)
                                                    .Select(c => c.empresa)
                                                    .Select(emp => 
                                                     {
                                                        // Example of the anti-join above: visible companies
                                                        // 1, 2 and 3 with configured companies [2] leave 1
                                                        // and 3, each carrying only Id and Descricao.
                                                        IInadimplenciaPopUpDTO empresa = new InadimplenciaPopUpDTO();

                                                        empresa.Id = emp.Codigo_emp;
                                                        empresa.Descricao = listaEmpresas.Where(emps => emps.Codigo_emp == emp.Codigo_emp).Select(emps => emps.Desc_emp).FirstOrDefault();

                                                        return empresa;
                                                     });
                    }

                    // Sorted by IdEmpresa, a member of the popup DTO. Only Id and Descricao are
                    // set above.
                    return listaEmpresa.OrderBy(e => e.IdEmpresa);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Offers the operators that can still be linked to a configuration, trimmed to id,
        /// operator name and password. The configuration is found through the list overload, with
        /// the same bureau and status limits as the other lookups.
        /// </summary>
        public IEnumerable<IInadimplenciaOperadorDTO> BuscarInadimplenciaOperadores(byte statusFiltro, byte integradora, int idConfiguracao, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IEnumerable<IInadimplenciaOperadorDTO> listaResult = FabricaServicos.CriarInstanciaObjeto<IEnumerable<IInadimplenciaOperadorDTO>>();
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IEnumerable<IInadimplenciaOperadorDTO> operadores = FabricaServicos.CriarInstanciaObjeto<IEnumerable<IInadimplenciaOperadorDTO>>();
                    IInadimplenciaDTO config = BuscarInadimplenciaConfiguracao(statusFiltro, integradora, usuario)
                                               .Where(c => c.Id == idConfiguracao)
                                               .FirstOrDefault();

                    // The nullable overload is called with a value, so only this bureau's
                    // operators are candidates. Their passwords arrive already decrypted by that
                    // overload.
                    operadores = BuscarInadimplenciaOperadores(statusFiltro, integradora, usuario);

                    if (operadores is null || operadores.Count() == 0)
                    {
                        return new List<IInadimplenciaOperadorDTO>();
                    }

                    // With no matching configuration, every operator of the bureau is offered,
                    // reduced to id, name and decrypted password.
                    if (config == null && operadores != null && operadores.Count() > 0)
                    {
                        listaResult = operadores.Select(o =>
                        {
                            IInadimplenciaOperadorDTO operador = new InadimplenciaOperadorDTO();

                            operador.Id = o.Id;
                            operador.Operador = o.Operador;
                            // Senha is copied as already decrypted by the overload that produced
                            // these operators. No encryption step happens in this method.
                            operador.Senha = o.Senha;

                            return operador;
                        });
                    }
                    else if (config.Operadores != null)
                    {
                        // Otherwise only the operators not yet linked to the configuration are
                        // offered.
                        listaResult = operadores.GroupJoin(config.Operadores,
                                                           operador => operador.Id,
                                                           idOperador => idOperador,
                                                           (operador, gj) => new { operador, gj })
                                                .Where(c => c.gj.Count() == 0)
                                                .Select(c => c.operador)
                                                .Select(o =>
                                                 {
                                                     // Example: operators 4, 5 and 6 with
                                                     // config.Operadores [5] offer 4 and 6, each reduced
                                                     // to Id, Operador and Senha.
                                                     IInadimplenciaOperadorDTO operador = new InadimplenciaOperadorDTO();

                                                     operador.Id = o.Id;
                                                     operador.Operador = o.Operador;
                                                     operador.Senha = o.Senha;

                                                     return operador;
                                                 });
                    }
                    else
                    {
                        // A configuration without an operator list offers the full operator DTOs.
                        return operadores;
                    }

                    return listaResult;
                }
            }
            catch
            {
                throw;
            }
        }

        //outros
        public IEnumerable<IEmpresas> BuscarEmpresas(string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    List<IEmpresas> empresas = service.BuscarEmpresas(usuario).ToList();

                    if (empresas is null || empresas.Count() == 0)
                    {
                        return new List<IEmpresas>();
                    }

                    return empresas;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the occurrence codes as a materialized list, empty rather than null when there
        /// are none.
        /// </summary>
        public IEnumerable<IOcorrencia> BuscarOcorrencias()
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    List<IOcorrencia> listaOcorrencia = service.BuscarOcorrencias().ToList();

                    if (listaOcorrencia is null || listaOcorrencia.Count() == 0)
                    {
                        return new List<IOcorrencia>();
                    }

                    return listaOcorrencia;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns every system user ordered by Nome_usr. The ordering is applied lazily over a
        /// list that has already been materialized.
        /// </summary>
        public IEnumerable<IUsuarios> BuscarUsuarios()
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService serviceConfigInadimplencia = unit.NewService<IConfigInadimplenciaService>();
                    List<IUsuarios> listaUsuarios = serviceConfigInadimplencia.BuscarUsuarios().ToList();

                    if (listaUsuarios is null || listaUsuarios.Count() == 0)
                    {
                        return new List<IUsuarios>();
                    }

                    return listaUsuarios.OrderBy(u => u.Nome_usr);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Lists the system users not yet linked to one operator, matched by login and ordered by
        /// name. Both the user query and the operator lookup run before either is checked.
        /// </summary>
        public IEnumerable<IUsuarios> BuscarUsuarios(int idOperador, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService serviceConfigInadimplencia = unit.NewService<IConfigInadimplenciaService>();
                    List<IUsuarios> listaUsuarios = serviceConfigInadimplencia.BuscarUsuarios().ToList();
                    // The operator is found by id among the results of the lookup with status
                    // filter 2, the same value the other per-operator lookups use.
                    IInadimplenciaOperadorDTO operador = BuscarInadimplenciaOperadores(2, null, usuario).Where(o => o.Id == idOperador).FirstOrDefault();

                    if (listaUsuarios is null || listaUsuarios.Count() == 0)
                    {
                        return new List<IUsuarios>();
                    }

                    // An operator with no users, or not found, leaves every system user available.
                    if (operador is null || operador.Usuarios is null || operador.Usuarios.Count() == 0)
                    {
                        return listaUsuarios;
                    }

                    // The operator's user list is rebuilt with names and then used only as the
                    // right side of the anti-join below. The names play no part in which users are
                    // returned.
                    operador.Usuarios = operador.Usuarios.Select(u =>
                    {
                        IUsuarioOperadorDTO usuarioOperador = FabricaServicos.CriarInstanciaObjeto<IUsuarioOperadorDTO>();

                        usuarioOperador.Login = u.Login;
                        // Names are resolved through a full user query for every linked user.
                        usuarioOperador.Nome = BuscarUsuarios().Where(usr => usr.Login_usr == u.Login).Select(usr2 => usr2.Nome_usr).FirstOrDefault();

                        return usuarioOperador;
                    })
                                                       .ToList();

                    // Available users are those whose login is not linked to the operator yet,
                    // ordered by name.
                    return listaUsuarios.GroupJoin(operador.Usuarios,
                                                   item => item.Login_usr,
                                                   usr => usr.Login,
                                                   (item, gj) => new { item, gj })
                                        .Where(c => c.gj.Count() == 0)
                                        .Select(c => c.item)
                                        .OrderBy(u => u.Nome_usr)
                                        .ToList();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the operator's linked users with names resolved, keeping each link's creation
        /// user and date from the stored document.
        /// </summary>
        public IEnumerable<IUsuarioOperadorDTO> BuscarUsuariosDoOperador(int idOperador, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    // The bureau is left open so that any operator id can be found, whichever
                    // bureau it belongs to.
                    IInadimplenciaOperadorDTO operador = BuscarInadimplenciaOperadores(2, null, usuario).Where(o => o.Id == idOperador).FirstOrDefault();

                    if (operador is null)
                    {
                        return new List<IUsuarioOperadorDTO>();
                    }

                    // Assumes the operator's Usuarios is set. BuscarInadimplenciaOperadores leaves
                    // it null when the JSON has none.
                    operador.Usuarios = operador.Usuarios.Select(u =>
                    {
                        IUsuarioOperadorDTO usuarioOperador = FabricaServicos.CriarInstanciaObjeto<IUsuarioOperadorDTO>();
                        
                        usuarioOperador.Login = u.Login;
                        // A login not found among the system users gets a null Nome, because
                        // FirstOrDefault on an empty string sequence returns null.
                        usuarioOperador.Nome = BuscarUsuarios().Where(usr => usr.Login_usr == u.Login).Select(usr2 => usr2.Nome_usr).FirstOrDefault();
                        usuarioOperador.UsrCadastro = u.UsrCadastro;
                        usuarioOperador.DtCadastro = u.DtCadastro;

                        return usuarioOperador;
                    })
                                                       .ToList();

                    return operador.Usuarios;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Lists the company and project pairs the user can see that are not yet linked to the
        /// operator, each with its company and project descriptions.
        /// </summary>
        public IEnumerable<IEmpreendimentoOperadorDTO> BuscarEmpreendimentos(int idOperador, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    // 0 is passed as the company to the project query for the full list of
                    // projects the user sees.
                    List<IEmpresaDto> empresas = service.BuscarEmpreendimentos(0, usuario).ToList();
                    IInadimplenciaOperadorDTO operador = BuscarInadimplenciaOperadores(2, null, usuario).Where(o => o.Id == idOperador).FirstOrDefault();

                    if (empresas is null || empresas.Count() == 0)
                    {
                        return new List<IEmpreendimentoOperadorDTO>();
                    }

                    // An operator with no projects, or not found, makes every project available,
                    // with descriptions.
                    if (operador is null || operador.Empreendimentos is null || operador.Empreendimentos.Count() == 0)
                    {
                        return empresas.Select(u =>
                        {
                            IEmpreendimentoOperadorDTO empreendimento = FabricaServicos.CriarInstanciaObjeto<IEmpreendimentoOperadorDTO>();

                            empreendimento.Empresa = u.codigo_emp;
                            empreendimento.Descricao = BuscarDescricaoEmpresa(u.codigo_emp, usuario);
                            empreendimento.Obra = u.obra_emp;
                            empreendimento.DescObra = BuscarDescricaoObra(u.obra_emp);

                            return empreendimento;
                        })
                                       .ToList();
                    }

                    // The operator's projects are rebuilt with descriptions before the anti-join,
                    // although only Empresa and Obra take part in the matching. These lookups
                    // therefore do not change which pairs are returned.
                    operador.Empreendimentos = operador.Empreendimentos.Select(u =>
                                                {
                                                    IEmpreendimentoOperadorDTO empreendimento = FabricaServicos.CriarInstanciaObjeto<IEmpreendimentoOperadorDTO>();
                                                    
                                                    empreendimento.Empresa = u.Empresa;
                                                    empreendimento.Descricao = BuscarDescricaoEmpresa(u.Empresa, usuario);
                                                    empreendimento.Obra = u.Obra;
                                                    empreendimento.DescObra = BuscarDescricaoObra(u.Obra);

                                                    return empreendimento;
                                                })
                                                .ToList();

                    // Available projects are those whose company and project pair is not linked to
                    // the operator yet, ordered by company then project.
                    return empresas.GroupJoin(operador.Empreendimentos,
                                              item => new { Empresa = item.codigo_emp, Obra = item.obra_emp },
                                              empreendimento => new { empreendimento.Empresa, empreendimento.Obra },
                                              (item, gj) => new { item, gj })
                                   .Where(c => c.gj.Count() == 0)
                                   .Select(c => new EmpreendimentoOperadorDTO
                                                {
                                                    Empresa = c.item.codigo_emp,
                                                    Descricao = BuscarDescricaoEmpresa(c.item.codigo_emp, usuario),
                                                    Obra = c.item.obra_emp,
                                                    DescObra = BuscarDescricaoObra(c.item.obra_emp)
                                                })
                                   .OrderBy(e => e.Empresa).ThenBy(e => e.Obra)
                                   .ToList();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the operator's linked projects with company and project descriptions plus each
        /// link's creation user and date. The operator is found through the status-2 lookup with no
        /// bureau filter.
        /// </summary>
        public IEnumerable<IEmpreendimentoOperadorDTO> BuscarEmpreendimentosDoOperador(int idOperador, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IInadimplenciaOperadorDTO operador = BuscarInadimplenciaOperadores(2, null, usuario).Where(o => o.Id == idOperador).FirstOrDefault();

                    if (operador is null)
                    {
                        return new List<IEmpreendimentoOperadorDTO>();
                    }
                    
                    // Assumes Empreendimentos is set, for the same reason as the user list above.
                    operador.Empreendimentos = operador.Empreendimentos.Select(u =>
                                                {
                                                    IEmpreendimentoOperadorDTO empreendimento = FabricaServicos.CriarInstanciaObjeto<IEmpreendimentoOperadorDTO>();

                                                    empreendimento.Empresa = u.Empresa;
                                                    empreendimento.Descricao = BuscarDescricaoEmpresa(u.Empresa, usuario);
                                                    empreendimento.Obra = u.Obra;
                                                    empreendimento.DescObra = BuscarDescricaoObra(u.Obra);
                                                    empreendimento.UsrCadastro = u.UsrCadastro;
                                                    empreendimento.DtCadastro = u.DtCadastro;

                                                    return empreendimento;
                                                })
                                                .ToList();

                    return operador.Empreendimentos;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Fetches the removal-reason list from the proxy for the given address and operator and
        /// projects it into popup DTOs.
        /// </summary>
        public IEnumerable<IInadimplenciaPopUpDTO> BuscarListaMotivoBaixaSpcBrasil(string url, string operador, string senha)
        {
            try
            {
                // Callers pass the plain password. It is AES-encrypted before it is handed to the
                // bureau proxy.
                List<IInadimplenciaPopUpDTO> listaMotivoBaixa = _proxy.ListarMotivoExclusao(url, operador, CriptografaSenhaAes(senha)).ToList();

                // ToList above has already run the proxy call, so it happens exactly once per
                // invocation, before this empty check.
                if (listaMotivoBaixa.Count == 0)
                {
                    return FabricaServicos.CriarInstanciaObjeto<List<IInadimplenciaPopUpDTO>>();
                }

                // The result is projected lazily into factory-made DTOs with only Id and
                // Descricao.
                return listaMotivoBaixa.Select(m =>
                {
                    IInadimplenciaPopUpDTO motivoBaixa = FabricaServicos.CriarInstanciaObjeto<IInadimplenciaPopUpDTO>();

                    motivoBaixa.Id = m.Id;
                    motivoBaixa.Descricao = m.Descricao;

                    return motivoBaixa;
                });
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Fetches the nature list from the proxy with the same address, operator and password
        /// handling as the reason list.
        /// </summary>
        public IEnumerable<IInadimplenciaPopUpDTO> BuscarListaNaturezaSpcBrasil(string url, string operador, string senha)
        {
            try
            {
                // Same contract as the reason-list call: plain password in, encrypted before the
                // proxy call.
                List<IInadimplenciaPopUpDTO> listaNatureza = _proxy.ListarNaturezaInclusao(url, operador, CriptografaSenhaAes(senha)).ToList();

                if (listaNatureza.Count == 0)
                {
                    return new List<IInadimplenciaPopUpDTO>();
                }

                // Same lazy projection as the reason list: only Id and Descricao are carried over
                // into new factory-made DTOs.
                return listaNatureza.Select(n =>
                {
                    IInadimplenciaPopUpDTO natureza = FabricaServicos.CriarInstanciaObjeto<IInadimplenciaPopUpDTO>();

                    natureza.Id = n.Id;
                    natureza.Descricao = n.Descricao;

                    return natureza;
                });
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Looks up the description of one company within what `usuario` may see. It opens a unit
        /// of work on every call, and the project readers call it once per entry.
        /// </summary>
        public string BuscarDescricaoEmpresa(int empresa, string usuario)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IEmpresas empresaEntity = service.BuscarEmpresa(empresa, usuario);

                    // An unknown or hidden company yields an empty string, never null.
                    return empresaEntity?.Desc_emp ?? string.Empty;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the data service's description for a project code as it comes. Unlike the
        /// company lookup, this method does not turn null into an empty string.
        /// </summary>
        public string BuscarDescricaoObra(string obra)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();

                    return service.BuscarDescricaoObra(obra);
                }
            }
            catch
            {
                throw;
            }
        }
        #endregion

        #region Inserir
        /// <summary>
        /// Inserts a new bureau configuration row and returns its id. The bureau's integration row
        /// is resolved, or created, before the insert.
        /// </summary>
        public int InserirInadimplenciaConfiguracao<T>(T value) where T : class, IInadimplenciaDTO
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfig = service.IntegracaoConfigCreateNew();
                    // Resolved before Begin, so it runs outside this insert's transaction. The id
                    // ties the new row to its bureau through NumInt_intc.
                    int integradora = BuscarIdIntegracao(value.Integradora);
                    
                    integracaoConfig.NumInt_intc = integradora;
                    // Tag that marks a bureau configuration row. Operator rows use
                    // "CFG-NEGATIVACAO-OP". The lookups rely on these tags to tell the two apart.
                    integracaoConfig.Configuracao_intc = "CFG-NEGATIVACAO";
                    // The whole DTO is serialized, so any property it exposes ends up in the
                    // stored JSON.
                    integracaoConfig.Valor_intc = JsonConvert.SerializeObject(value);
                    // Any non-zero status saves the row as active. Reads map it back to exactly 0
                    // or 1.
                    integracaoConfig.Ativo_intc = (value.Status == 0 ? false : true);

                    // Begin comes only after the row is fully built, so the transaction covers
                    // just the insert.
                    unit.Begin();
                    // The insert returns the new row id, which is what configurations reference in
                    // their operator list.
                    int num = (int)service.InserirIntegracaoConfig(integracaoConfig);
                    unit.Commit();

                    return num;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Operator counterpart of the configuration insert: the same steps with the operator tag.
        /// Senha is serialized exactly as it sits in `value`, and nothing in this method encrypts
        /// it.
        /// </summary>
        public int InserirInadimplenciaOperador<T>(T value) where T : class, IInadimplenciaOperadorDTO
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfig = service.IntegracaoConfigCreateNew();
                    int integradora = BuscarIdIntegracao(value.Integradora);

                    integracaoConfig.NumInt_intc = integradora;
                    integracaoConfig.Configuracao_intc = "CFG-NEGATIVACAO-OP";
                    integracaoConfig.Valor_intc = JsonConvert.SerializeObject(value);
                    integracaoConfig.Ativo_intc = (value.Status == 0 ? false : true);

                    unit.Begin();
                    int num = (int)service.InserirIntegracaoConfig(integracaoConfig);
                    unit.Commit();

                    return num;
                }
            }
            catch
            {
                throw;
            }
        }
        #endregion

        #region Alterar
        /// <summary>
        /// Updates a configuration by rebuilding its JSON from `value` together with the stored
        /// document. An id with no row does nothing and reports nothing.
        /// </summary>
        public void AlterarInadimplenciaConfiguracao<T>(T value) where T : class, IInadimplenciaDTO
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfig = service.BuscarIntegracaoConfig(value.Id);
                    IIntegracaoConfig integracaoNova = service.IntegracaoConfigCreateNew();

                    // An id with no stored row is silently ignored.
                    if (integracaoConfig is not null)
                    {
                        IInadimplenciaDTO configNew = new InadimplenciaDTO();
                        // The stored JSON supplies the fields an edit keeps and the company and
                        // operator links that already exist.
                        InadimplenciaOutputDTO configExistente = JsonConvert.DeserializeObject<InadimplenciaOutputDTO>(integracaoConfig.Valor_intc);
                        List<InadimplenciaEmpresaDTO> listaEmpresas = new List<InadimplenciaEmpresaDTO>();
                        // Holds operator row ids: first those already stored, then those sent in
                        // `value`.
                        List<int> listaUsuarios = new List<int>();

                        // The bureau of an existing configuration cannot be changed by an edit.
                        // The creation user and date are also kept from the stored record.
                        configNew.Integradora = configExistente.Integradora;
                        configNew.Descricao = value.Descricao;
                        configNew.Endereco = value.Endereco;
                        configNew.Porta = value.Porta;
                        configNew.Sistema = value.Sistema;
                        configNew.TipoComunicado = value.TipoComunicado;
                        configNew.TipoDocumento = value.TipoDocumento;
                        configNew.IdOcorrencia = value.IdOcorrencia;
                        configNew.MotivoBaixa = value.MotivoBaixa;
                        configNew.AplicarBloqueio = value.AplicarBloqueio;
                        configNew.LimiteEnvioRegistro = value.LimiteEnvioRegistro;
                        configNew.DtInicioContagem = value.DtInicioContagem;
                        configNew.QtdDiasReinicioContagem = value.QtdDiasReinicioContagem;
                        configNew.UsrCadastro = configExistente.UsrCadastro;
                        configNew.DtCadastro = configExistente.DtCadastro;
                        configNew.UsrAlteracao = value.UsrAlteracao;
                        configNew.DtAlteracao = value.DtAlteracao;

                        // Companies and operators are merged: the stored ones first, then the ones
                        // sent in `value` appended. No duplicate check is made, so callers should
                        // send only new links.
                        if (configExistente.Empresas != null && configExistente.Empresas.Count() > 0)
                        {
                            // Stored companies are rebuilt with id and creation fields only, so
                            // Descricao stays unset in the saved JSON.
                            listaEmpresas =  configExistente.Empresas.Select(e => new InadimplenciaEmpresaDTO
                                                                                  {
                                                                                      Id = e.Id,
                                                                                      UsrCadastro = e.UsrCadastro,
                                                                                      DtCadastro = e.DtCadastro
                                                                                  })
                                                             .ToList();
                        }

                        if (configExistente.Operadores != null && configExistente.Operadores.Count() > 0)
                        {
                            listaUsuarios = configExistente.Operadores.ToList();
                        }

                        // Example: stored companies [1, 2] with value.Empresas [3] save [1, 2, 3],
                        // in that order.
                        if (value.Empresas != null && value.Empresas.Count() > 0)
                        {
                            for (int i = 0; i < value.Empresas.Count(); i++)
                            {
                                InadimplenciaEmpresaDTO empresas = new InadimplenciaEmpresaDTO();

                                empresas.Id = value.Empresas[i].Id;
                                empresas.UsrCadastro = value.Empresas[i].UsrCadastro;
                                empresas.DtCadastro = value.Empresas[i].DtCadastro;

                                listaEmpresas.Add(empresas);
                            }
                        }

                        if (value.Operadores != null && value.Operadores.Count() > 0)
                        {

                            for (int i = 0; i < value.Operadores.Count(); i++)
                            {
                                listaUsuarios.Add(value.Operadores[i]);
                            }
                        }

                        // The arrays are assigned only when non-empty. An edit that ends with no
                        // links leaves them at the DTO's defaults.
                        if (listaEmpresas != null && listaEmpresas.Count() > 0)
                        {
                            configNew.Empresas = listaEmpresas.ToArray();
                        }

                        if (listaUsuarios != null && listaUsuarios.Count() > 0)
                        {
                            configNew.Operadores = listaUsuarios.ToArray();
                        }

                        // The row id, integration id and record tag are copied from the stored
                        // row. Only the JSON and the active flag change.
                        integracaoNova.Num_intc = integracaoConfig.Num_intc;
                        integracaoNova.NumInt_intc = integracaoConfig.NumInt_intc;
                        integracaoNova.Configuracao_intc = integracaoConfig.Configuracao_intc;
                        // configNew is serialized, not `value`, so only the fields copied into
                        // configNew above reach storage.
                        integracaoNova.Valor_intc = JsonConvert.SerializeObject(configNew);
                        // The row's active flag is the only row-level value taken from `value`.
                        // Reads turn it back into Status.
                        integracaoNova.Ativo_intc = (value.Status == 0 ? false : true);

                        unit.Begin();
                        service.AlterarIntegracaoConfig(integracaoNova);
                        unit.Commit();
                    }
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Updates an operator, rebuilding its stored project and user links and adding new ones
        /// from `value`. Every field outside the link lists is replaced from `value`.
        /// </summary>
        public void AlterarInadimplenciaOperador<T>(T value) where T : class, IInadimplenciaOperadorDTO
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfig = service.BuscarIntegracaoConfig(value.Id);
                    IIntegracaoConfig integracaoNova = service.IntegracaoConfigCreateNew();

                    if (integracaoConfig is not null)
                    {
                        InadimplenciaOperadorOutputDTO configExistente = new InadimplenciaOperadorOutputDTO();
                        InadimplenciaOperadorDTO configNew = new InadimplenciaOperadorDTO();

                        // A row whose JSON deserializes to null is left untouched, and no error is
                        // raised.
                        configExistente = JsonConvert.DeserializeObject<InadimplenciaOperadorOutputDTO>(integracaoConfig.Valor_intc);

                        if (configExistente is not null)
                        {
                            // Unlike configurations, an operator edit takes the bureau, status and
                            // creation fields from `value`.
                            configNew.Integradora = value.Integradora;
                            configNew.Status = value.Status;
                            configNew.CodAcesso = value.CodAcesso;
                            configNew.Operador = value.Operador;
                            // The password is stored exactly as given. Callers must pass it
                            // already encrypted, as the migration does.
                            configNew.Senha = value.Senha;
                            configNew.UsrCadastro = value.UsrCadastro;
                            configNew.DtCadastro = value.DtCadastro;
                            configNew.UsrAlteracao = value.UsrAlteracao;
                            configNew.DtAlteracao = value.DtAlteracao;

                            // The stored projects are rebuilt first. Items from `value` are added
                            // only when Contains, using the DTO type's equality, does not find
                            // them already in the list.
                            configNew.Empreendimentos = configExistente.Empreendimentos.Select(u =>
                                                        {
                                                            IEmpreendimentoOperadorDTO empreendimento = FabricaServicos.CriarInstanciaObjeto<IEmpreendimentoOperadorDTO>();

                                                            empreendimento.Empresa = u.Empresa;
                                                            empreendimento.Obra = u.Obra;
                                                            empreendimento.UsrCadastro = u.UsrCadastro;
                                                            empreendimento.DtCadastro = u.DtCadastro;

                                                            return empreendimento;
                                                        })
                                                        .ToList();

                            if (value.Empreendimentos != null && value.Empreendimentos.Count() > 0)
                            {
                                for (int i = 0; i < value.Empreendimentos.Count(); i++)
                                {
                                    if (!configNew.Empreendimentos.Contains(value.Empreendimentos[i]))
                                    {
                                        configNew.Empreendimentos.Add(value.Empreendimentos[i]);
                                    }
                                }
                            }

                            // Rebuilt users keep the stored login and creation fields. Any other
                            // data on a stored user entry is not carried into the new document.
                            configNew.Usuarios = configExistente.Usuarios.Select(u =>
                                                 {
                                                     IUsuarioOperadorDTO usuario = FabricaServicos.CriarInstanciaObjeto<IUsuarioOperadorDTO>();

                                                     usuario.Login = u.Login;
                                                     usuario.UsrCadastro = u.UsrCadastro;
                                                     usuario.DtCadastro = u.DtCadastro;

                                                     return usuario;
                                                 })
                                                 .ToList();

                            if (value.Usuarios != null && value.Usuarios.Count() > 0)
                            {
                                for (int i = 0; i < value.Usuarios.Count(); i++)
                                {
                                    if (!configNew.Usuarios.Contains(value.Usuarios[i]))
                                    {
                                        configNew.Usuarios.Add(value.Usuarios[i]);
                                    }
                                }
                            }

                            integracaoNova.Num_intc = integracaoConfig.Num_intc;
                            integracaoNova.NumInt_intc = integracaoConfig.NumInt_intc;
                            integracaoNova.Configuracao_intc = integracaoConfig.Configuracao_intc;
                            // The document written is configNew, which carries Status inside the
                            // JSON as well as in the row's active flag.
                            integracaoNova.Valor_intc = JsonConvert.SerializeObject(configNew);
                            integracaoNova.Ativo_intc = (value.Status == 0 ? false : true);

                            unit.Begin();
                            service.AlterarIntegracaoConfig(integracaoNova);
                            unit.Commit();
                        }
                    }
                }
            }
            catch
            {
                throw;
            }
        }
        #endregion

        #region Excluir
        /// <summary>
        /// Deletes one row by id, whether a configuration or an operator. Returns false without
        /// opening a transaction when the row does not exist.
        /// </summary>
        public bool ExcluirInadimplencia(int id)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    bool sucesso = false;
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfig = service.BuscarIntegracaoConfig(id);

                    if (integracaoConfig is not null)
                    {
                        unit.Begin();
                        // The returned flag is whatever the data service reports for the delete.
                        sucesso = service.ExcluirIntegracaoConfig(integracaoConfig);
                        unit.Commit();
                    }

                    return sucesso;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Runs the bulk delete with no existence checks. An empty array still opens and commits a
        /// transaction.
        /// </summary>
        public void ExcluirInadimplencia(int[] ids)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();

                    unit.Begin();
                    // Removes the given rows in one transaction. Used by the migration to drop the
                    // old per-company records.
                    service.ExcluirRegistrosAntigos(ids);
                    unit.Commit();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Removes companies from a configuration's JSON. It returns true only when the
        /// configuration exists and already lists at least one company. Otherwise nothing is
        /// written and it returns false.
        /// </summary>
        public bool ExcluirInadimplenciaEmpresa(int idConfiguracao, int[] idEmpresas)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfig = service.BuscarIntegracaoConfig(idConfiguracao);
                    
                    if (integracaoConfig is not null)
                    {
                        InadimplenciaOutputDTO inadimplenciaEntity = new InadimplenciaOutputDTO();

                        inadimplenciaEntity = JsonConvert.DeserializeObject<InadimplenciaOutputDTO>(integracaoConfig.Valor_intc);

                        if (inadimplenciaEntity.Empresas != null && inadimplenciaEntity.Empresas.Count() > 0)
                        {
                            // Anti-join via GroupJoin: a company stays when no id in idEmpresas
                            // matches it. Duplicate ids in the input do no harm.
                            IEnumerable<InadimplenciaEmpresaDTO> empresasNovaLista = inadimplenciaEntity.Empresas.GroupJoin(idEmpresas,
                                                                                                                            empresasEntity => empresasEntity.Id,
                                                                                                                            idEmpresa => idEmpresa,
                                                                                                                            (empresasEntity, gj) => new { empresasEntity, gj })
                                                                                                           .Where(c => c.gj.Count() == 0)
                                                                                                           .Select(c => c.empresasEntity);

                            // The record is written back with only the companies array changed.
                            // All other JSON fields round-trip as they were deserialized.
                            inadimplenciaEntity.Empresas = empresasNovaLista.ToArray();

                            integracaoConfig.Valor_intc = JsonConvert.SerializeObject(inadimplenciaEntity);

                            unit.Begin();
                            service.AlterarIntegracaoConfig(integracaoConfig);
                            unit.Commit();

                            return true;
                        }
                    }

                    return false;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Removes operator ids from a configuration's list by rebuilding the whole document from
        /// the stored JSON and saving it back.
        /// </summary>
        public bool ExcluirOperadoresDaConfiguracao(int idConfiguracao, int[] idOperadores)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfig = service.BuscarIntegracaoConfig(idConfiguracao);

                    if (integracaoConfig is not null)
                    {
                        // config is a fresh DTO, so the document is rebuilt field by field. Any
                        // stored field not copied below is dropped from storage when the row is
                        // saved.
                        IInadimplenciaDTO config = new InadimplenciaDTO();
                        InadimplenciaOutputDTO inadimplenciaEntity = new InadimplenciaOutputDTO();

                        inadimplenciaEntity = JsonConvert.DeserializeObject<InadimplenciaOutputDTO>(integracaoConfig.Valor_intc);

                        // Only a configuration that already lists operators is rewritten.
                        // Companies are copied without descriptions, as descriptions are never
                        // stored.
                        if (inadimplenciaEntity != null && inadimplenciaEntity.Operadores.Count() > 0)
                        {
                            config.Descricao = inadimplenciaEntity.Descricao;
                            config.Integradora = inadimplenciaEntity.Integradora;
                            config.Endereco = inadimplenciaEntity.Endereco;
                            config.Porta = inadimplenciaEntity.Porta;
                            config.Sistema = inadimplenciaEntity.Sistema;
                            config.TipoComunicado = inadimplenciaEntity.TipoComunicado;
                            config.TipoDocumento = inadimplenciaEntity.TipoDocumento;
                            config.MotivoBaixa = inadimplenciaEntity.MotivoBaixa;
                            config.IdOcorrencia = inadimplenciaEntity.IdOcorrencia;
                            config.AplicarBloqueio = inadimplenciaEntity.AplicarBloqueio;
                            config.LimiteEnvioRegistro = inadimplenciaEntity.LimiteEnvioRegistro;
                            config.DtInicioContagem = inadimplenciaEntity.DtInicioContagem;
                            config.QtdDiasReinicioContagem = inadimplenciaEntity.QtdDiasReinicioContagem;
                            config.UsrCadastro = inadimplenciaEntity.UsrCadastro;
                            config.DtCadastro = inadimplenciaEntity.DtCadastro;
                            config.UsrAlteracao = inadimplenciaEntity.UsrAlteracao;
                            config.DtAlteracao = inadimplenciaEntity.DtAlteracao;
                            // Id and Status here come from the JSON, not from the row. The row's
                            // Num_intc and Ativo_intc remain unchanged because the same row object
                            // is saved back.
                            config.Id = inadimplenciaEntity.Id;
                            config.Status = inadimplenciaEntity.Status;

                            if (inadimplenciaEntity.Empresas != null && inadimplenciaEntity.Empresas.Length > 0)
                            {
                                config.Empresas = inadimplenciaEntity.Empresas.Select(e =>
                                {
                                    IInadimplenciaEmpresaDTO empresa = new InadimplenciaEmpresaDTO();

                                    empresa.Id = e.Id;
                                    empresa.UsrCadastro = e.UsrCadastro;
                                    empresa.DtCadastro = e.DtCadastro;

                                    return empresa;
                                })
                                                           .ToArray();
                            }

                            // Removes every occurrence of each id in idOperadores from the stored
                            // operator id list, keeping the order of the rest.
                            IEnumerable<int> novaListaOperadores = inadimplenciaEntity.Operadores.GroupJoin(idOperadores,
                                                                                                            operadoresEntity => operadoresEntity,
                                                                                                            idOperador => idOperador,
                                                                                                            (operadoresEntity, gj) => new { operadoresEntity, gj })
                                                                                          .Where(c => c.gj.Count() == 0)
                                                                                          .Select(c => c.operadoresEntity);

                            config.Operadores = novaListaOperadores.ToArray();

                            integracaoConfig.Valor_intc = JsonConvert.SerializeObject(config);

                            unit.Begin();
                            service.AlterarIntegracaoConfig(integracaoConfig);
                            unit.Commit();
                        }
                    }

                    return false;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Removes logins from an operator's user list. It returns true whenever the row exists,
        /// whether or not any login was actually removed.
        /// </summary>
        public bool ExcluirUsuariosDoOperador(int idOperador, string[] usuarios)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfig = service.BuscarIntegracaoConfig(idOperador);

                    if (integracaoConfig is not null)
                    {
                        InadimplenciaOperadorOutputDTO operador = JsonConvert.DeserializeObject<InadimplenciaOperadorOutputDTO>(integracaoConfig.Valor_intc);

                        if (operador.Usuarios.Count() > 0)
                        {
                            // Anti-join: keeps only the users whose Login is not in `usuarios`.
                            // Logins absent from the record are ignored.
                            IEnumerable<UsuarioOperadorDTO> usuariosNovaLista = operador.Usuarios.GroupJoin(usuarios,
                                                                                                            usuariosEntity => usuariosEntity.Login,
                                                                                                            usuario => usuario,
                                                                                                            (usuariosEntity, gj) => new { usuariosEntity, gj })
                                                                                         .Where(c => c.gj.Count() == 0)
                                                                                         .Select(c => c.usuariosEntity);

                            operador.Usuarios = usuariosNovaLista.ToList();

                            integracaoConfig.Valor_intc = JsonConvert.SerializeObject(operador);

                            unit.Begin();
                            service.AlterarIntegracaoConfig(integracaoConfig);
                            unit.Commit();
                        }

                        return true;
                    }

                    return false;
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Removes company and project pairs from an operator, each given as text in
        /// `empreendimentos`. It returns true whenever the row exists.
        /// </summary>
        public bool ExcluirEmpreendimentosDoOperador(int idOperador, string[] empreendimentos)
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    IIntegracaoConfig integracaoConfig = service.BuscarIntegracaoConfig(idOperador);

                    if (integracaoConfig is not null)
                    {
                        InadimplenciaOperadorOutputDTO operador = JsonConvert.DeserializeObject<InadimplenciaOperadorOutputDTO>(integracaoConfig.Valor_intc);

                        // Nothing is written when the operator has no projects, but the result is
                        // still true because the record exists.
                        if (operador.Empreendimentos.Count() > 0)
                        {
                            // Each entry of `empreendimentos` must be "company|project", and the
                            // company part must parse as an int. A value without '|' or with a
                            // non-numeric company throws here. The anonymous-type keys compare by
                            // value, so both parts must match.
                            IEnumerable<EmpreendimentoOperadorDTO> empreendimentosNovaLista = operador.Empreendimentos.GroupJoin(empreendimentos,
                                                                                                                                  empreendimentosEntity => new { empreendimentosEntity.Empresa, empreendimentosEntity.Obra },
                                                                                                                                  empreendimento => new { Empresa = int.Parse(empreendimento.Split('|')[0]), Obra = empreendimento.Split('|')[1] },
                                                                                                                                  (empreendimentosEntity, gj) => new { empreendimentosEntity, gj })
                                                                                               .Where(c => c.gj.Count() == 0)
                                                                                               .Select(c => c.empreendimentosEntity);

                            // The GroupJoin is lazy, so parsing each entry, and any exception from
                            // it, happens here at ToList. Example: entry "3|A" removes the stored
                            // pair with Empresa 3 and Obra "A", while "3|B" leaves that pair.
                            operador.Empreendimentos = empreendimentosNovaLista.ToList();

                            // The operator document is saved with only its project list changed.
                            // Every other field round-trips through the deserialized object.
                            integracaoConfig.Valor_intc = JsonConvert.SerializeObject(operador);

                            unit.Begin();
                            service.AlterarIntegracaoConfig(integracaoConfig);
                            unit.Commit();
                        }

                        return true;
                    }

                    return false;
                }
            }
            catch
            {
                throw;
            }
        }
        #endregion

        #region Atualizar formato antigo para formato novo
        /// <summary>
        /// Rebuilds the old per-company bureau records as one configuration per bureau (0 SPC
        /// Brasil, 1 SPC Boa Vista, 2 Serasa), plus operator rows. All of it is stamped as created
        /// by "SUPORTE".
        /// </summary>
        public void AtualizarConfiguracoesNovoFormato()
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    // These accumulators are shared by the three bureau blocks. listaEmpresas and
                    // operadores are reset at the start of each block, while configsAntigas keeps
                    // growing across all of them.
                    IInadimplenciaDTO infoConfiguracao = new InadimplenciaDTO();
                    IInadimplenciaEmpresaDTO infoEmpresa = new InadimplenciaEmpresaDTO();
                    IInadimplenciaOperadorDTO infoOperador = new InadimplenciaOperadorDTO();
                    List<IInadimplenciaEmpresaDTO> listaEmpresas = new List<IInadimplenciaEmpresaDTO>();
                    List<int> configsAntigas = new List<int>();
                    List<int> operadores = new List<int>();

                    //busca os registros das configurações antigas
                    List<IIntegracaoConfigDTO> configuracoesAntigasSpc = service.BuscarIntegracaoInadimplencia(IntegracaoTipos.GetNome_int().SpcBrasil).ToList();
                    List<IIntegracaoConfigDTO> configuracoesAntigasSpcBV = service.BuscarIntegracaoInadimplencia(IntegracaoTipos.GetNome_int().SpcBoaVista).ToList();
                    List<IIntegracaoConfigDTO> configuracoesAntigasSerasa = service.BuscarIntegracaoInadimplencia(IntegracaoTipos.GetNome_int().Serasa).ToList();

                    // configuração SPC Brasil
                    if (configuracoesAntigasSpc != null && configuracoesAntigasSpc.Count() > 0)
                    {
                        listaEmpresas = new List<IInadimplenciaEmpresaDTO>();
                        operadores = new List<int>();
                        List<SPCBrasilDTO> listaOperadoresAntigoSpc = new List<SPCBrasilDTO>();

                        for (int i = 0; i < configuracoesAntigasSpc.Count(); i++)
                        {
                            SPCBrasilDTO infoConfigAntigoSpc = new SPCBrasilDTO();

                            infoConfigAntigoSpc = JsonConvert.DeserializeObject<SPCBrasilDTO>(configuracoesAntigasSpc[i].Valor_intc);
                            
                            // Operators are deduplicated by operator name. Several old SPC Brasil
                            // records sharing one login produce a single new operator row, while
                            // each record still adds its company.
                            if (!listaOperadoresAntigoSpc.Any(o => o.Operador == infoConfigAntigoSpc.Operador))
                            {
                                // Example: three old records with operators X, X and Y yield two
                                // operator rows and three company entries.
                                listaOperadoresAntigoSpc.Add(infoConfigAntigoSpc);
                            }

                            infoEmpresa = new InadimplenciaEmpresaDTO();
                            infoEmpresa.Id = infoConfigAntigoSpc.IdEmpresa;
                            infoEmpresa.UsrCadastro = "SUPORTE";
                            infoEmpresa.DtCadastro = DateTime.Now;
                            listaEmpresas.Add(infoEmpresa);
                            // Every old row id is kept for the single delete at the end, whichever
                            // bureau it came from.
                            configsAntigas.Add(configuracoesAntigasSpc[i].Num_intc);
                        }

                        for (int o = 0; o < listaOperadoresAntigoSpc.Count(); o++)
                        {
                            infoOperador = new InadimplenciaOperadorDTO();

                            infoOperador.Status = 1;
                            // The integradora codes used throughout are: 0 SPC Brasil, 1 SPC Boa
                            // Vista, 2 Serasa. BuscarIdIntegracao maps the same codes.
                            infoOperador.Integradora = 0;
                            infoOperador.Operador = listaOperadoresAntigoSpc[o].Operador;
                            // The old password is carried over as stored in the old record. It is
                            // neither encrypted nor decrypted here before the insert.
                            infoOperador.Senha = listaOperadoresAntigoSpc[o].Senha;
                            infoOperador.UsrCadastro = "SUPORTE";
                            infoOperador.DtCadastro = DateTime.Now;

                            // Each operator is inserted and committed immediately, and its new row
                            // id is collected. The configuration inserted afterwards refers to
                            // operators only by these ids.
                            operadores.Add(InserirInadimplenciaOperador(infoOperador));
                        }

                        infoConfiguracao = new InadimplenciaDTO();
                        // Shared settings such as URL, blocking and reasons are taken only from
                        // the first old record. The later records contribute just their company
                        // and their id for deletion.
                        SPCBrasilDTO infoConfigAntigo = JsonConvert.DeserializeObject<SPCBrasilDTO>(configuracoesAntigasSpc[0].Valor_intc);
                        infoConfiguracao.AplicarBloqueio = (byte)infoConfigAntigo.BloqueioEm;
                        infoConfiguracao.Descricao = "Configuração SPC Brasil";
                        infoConfiguracao.DtCadastro = DateTime.Now;
                        // DateTime.MinValue stands for "no counting start date" in migrated
                        // configurations.
                        infoConfiguracao.DtInicioContagem = DateTime.MinValue;
                        infoConfiguracao.Empresas = listaEmpresas.ToArray();
                        infoConfiguracao.Endereco = infoConfigAntigo.URL;
                        infoConfiguracao.Integradora = 0;
                        infoConfiguracao.LimiteEnvioRegistro = 0;
                        infoConfiguracao.Operadores = operadores.ToArray();
                        infoConfiguracao.Porta = 0;
                        infoConfiguracao.QtdDiasReinicioContagem = 0;
                        infoConfiguracao.Status = 1;

                        // Optional old fields are copied only when present. Otherwise the new DTO
                        // keeps its default for them.
                        if (infoConfigAntigo.CodOcorrencia.HasValue)
                        {
                            infoConfiguracao.IdOcorrencia = infoConfigAntigo.CodOcorrencia.Value;
                        }
                        if (infoConfigAntigo.TipoDocumento.HasValue)
                        {
                            infoConfiguracao.TipoDocumento = infoConfigAntigo.TipoDocumento.Value;
                        }
                        if (infoConfigAntigo.MotivoBaixa.HasValue)
                        {
                            infoConfiguracao.MotivoBaixa = infoConfigAntigo.MotivoBaixa.Value;
                        }

                        infoConfiguracao.UsrCadastro = "SUPORTE";
                        infoConfiguracao.DtCadastro = DateTime.Now;

                        InserirInadimplenciaConfiguracao(infoConfiguracao);
                    }

                    // configuração SPC Boa Vista
                    if (configuracoesAntigasSpcBV != null && configuracoesAntigasSpcBV.Count() > 0)
                    {
                        listaEmpresas = new List<IInadimplenciaEmpresaDTO>();
                        operadores = new List<int>();
                        List<SPCBoaVistaDTO> listaOperadoresAntigoSpcBv = new List<SPCBoaVistaDTO>();

                        for (int i = 0; i < configuracoesAntigasSpcBV.Count(); i++)
                        {
                            SPCBoaVistaDTO infoConfigAntigoSpcBvItem = new SPCBoaVistaDTO();

                            infoConfigAntigoSpcBvItem = JsonConvert.DeserializeObject<SPCBoaVistaDTO>(configuracoesAntigasSpcBV[i].Valor_intc);

                            // SPC Boa Vista operators are unique by the pair of requester and
                            // access code. A same requester with a different code becomes a
                            // separate operator.
                            if (!listaOperadoresAntigoSpcBv.Any(o => o.Solicitante == infoConfigAntigoSpcBvItem.Solicitante && o.CodAcesso == infoConfigAntigoSpcBvItem.CodAcesso))
                            {
                                listaOperadoresAntigoSpcBv.Add(infoConfigAntigoSpcBvItem);
                            }

                            infoEmpresa = new InadimplenciaEmpresaDTO();
                            // The old Boa Vista company id is converted to int, as the new company
                            // entries hold an int id.
                            infoEmpresa.Id = (int)infoConfigAntigoSpcBvItem.IdEmpresa;
                            infoEmpresa.UsrCadastro = "SUPORTE";
                            infoEmpresa.DtCadastro = DateTime.Now;
                            listaEmpresas.Add(infoEmpresa);
                            configsAntigas.Add(configuracoesAntigasSpcBV[i].Num_intc);
                        }

                        for (int o = 0; o < listaOperadoresAntigoSpcBv.Count(); o++)
                        {
                            infoOperador = new InadimplenciaOperadorDTO();

                            infoOperador.Status = 1;
                            infoOperador.Integradora = 1;
                            // The requester fills Operador and the access code goes to CodAcesso.
                            // These are the same pair used for deduplication above.
                            infoOperador.Operador = listaOperadoresAntigoSpcBv[o].Solicitante;
                            infoOperador.CodAcesso = listaOperadoresAntigoSpcBv[o].CodAcesso;
                            infoOperador.Senha = listaOperadoresAntigoSpcBv[o].Senha;
                            infoOperador.UsrCadastro = "SUPORTE";
                            infoOperador.DtCadastro = DateTime.Now;

                            operadores.Add(InserirInadimplenciaOperador(infoOperador));
                        }

                        infoConfiguracao = new InadimplenciaDTO();
                        SPCBoaVistaDTO infoConfigAntigoSpcBv = JsonConvert.DeserializeObject<SPCBoaVistaDTO>(configuracoesAntigasSpcBV[0].Valor_intc);
                        infoConfiguracao.AplicarBloqueio = (byte)infoConfigAntigoSpcBv.BloqueioEm;
                        infoConfiguracao.Descricao = "Configuração SPC Boa Vista";
                        infoConfiguracao.DtCadastro = DateTime.Now;
                        infoConfiguracao.DtInicioContagem = DateTime.MinValue;
                        infoConfiguracao.Empresas = listaEmpresas.ToArray();
                        // The old Ip becomes the configuration address, and the port is carried
                        // over here, whereas the SPC Brasil block sets Porta to 0.
                        infoConfiguracao.Endereco = infoConfigAntigoSpcBv.Ip;

                        if (infoConfigAntigoSpcBv.CodOcorrencia.HasValue)
                        {
                            infoConfiguracao.IdOcorrencia = infoConfigAntigoSpcBv.CodOcorrencia.Value;
                        }

                        infoConfiguracao.Integradora = 1;
                        infoConfiguracao.LimiteEnvioRegistro = 0;
                        infoConfiguracao.Operadores = operadores.ToArray();
                        infoConfiguracao.Porta = infoConfigAntigoSpcBv.Porta;
                        // The old value is narrowed to sbyte. Values outside -128..127 do not fit
                        // in that type.
                        infoConfiguracao.Sistema = (sbyte)infoConfigAntigoSpcBv.Sistema;
                        infoConfiguracao.QtdDiasReinicioContagem = 0;
                        infoConfiguracao.Status = 1;

                        if (!string.IsNullOrWhiteSpace(infoConfigAntigoSpcBv.TipoDocumento))
                        {
                            // The old Boa Vista layout kept the document type as the bureau's
                            // two-letter code, sent as is. It is stored as the number of the
                            // TipoDocumento member whose label starts with that code.
                            int idTipoDocumento = (int)Enum.GetValues(typeof(TipoDocumento)).Cast<TipoDocumento>()
                                .FirstOrDefault(t => SistemaHelper.GetDescricaoStatus(t).Split('-')[0].Trim() == infoConfigAntigoSpcBv.TipoDocumento.Split('-')[0].Trim());

                            // For an old value "AB - text", only "AB" is compared with the part
                            // before '-' in each member's label. When no member matches,
                            // FirstOrDefault gives the enum's default value, and its number is
                            // stored.
                            infoConfiguracao.TipoDocumento = idTipoDocumento;
                        }

                        infoConfiguracao.UsrCadastro = "SUPORTE";
                        infoConfiguracao.DtCadastro = DateTime.Now;

                        InserirInadimplenciaConfiguracao(infoConfiguracao);
                    }

                    //configuração Serasa
                    if (configuracoesAntigasSerasa != null && configuracoesAntigasSerasa.Count() > 0)
                    {
                        listaEmpresas = new List<IInadimplenciaEmpresaDTO>();
                        operadores = new List<int>();

                        // Each old Serasa record adds one company entry and one id to delete. This
                        // block keeps no operator deduplication list.
                        for (int i = 0; i < configuracoesAntigasSerasa.Count(); i++)
                        {
                            SerasaExperianDTO infoConfigAntigoSerasaItem = new SerasaExperianDTO();

                            infoConfigAntigoSerasaItem = JsonConvert.DeserializeObject<SerasaExperianDTO>(configuracoesAntigasSerasa[i].Valor_intc);

                            infoEmpresa = new InadimplenciaEmpresaDTO();
                            infoEmpresa.Id = infoConfigAntigoSerasaItem.IdEmpresa;
                            infoEmpresa.UsrCadastro = "SUPORTE";
                            infoEmpresa.DtCadastro = DateTime.Now;
                            listaEmpresas.Add(infoEmpresa);
                            configsAntigas.Add(configuracoesAntigasSerasa[i].Num_intc);
                        }

                        infoConfiguracao = new InadimplenciaDTO();
                        SerasaExperianDTO infoConfigAntigoSerasa = JsonConvert.DeserializeObject<SerasaExperianDTO>(configuracoesAntigasSerasa[0].Valor_intc);
                        infoConfiguracao.AplicarBloqueio = (byte)infoConfigAntigoSerasa.AplicarBloqueio;
                        infoConfiguracao.Descricao = "Configuração Serasa";
                        infoConfiguracao.DtCadastro = DateTime.Now;
                        infoConfiguracao.DtInicioContagem = DateTime.MinValue;
                        infoConfiguracao.Empresas = listaEmpresas.ToArray();
                        infoConfiguracao.Integradora = 2;
                        infoConfiguracao.LimiteEnvioRegistro = 0;
                        // No Serasa operators are read from the old records, so the list is empty.
                        infoConfiguracao.Operadores = operadores.ToArray();
                        infoConfiguracao.Porta = 0;
                        infoConfiguracao.QtdDiasReinicioContagem = 0;
                        infoConfiguracao.Status = 1;

                        if (infoConfigAntigoSerasa.TipoComunicado.HasValue)
                        {
                            // TipoComunicado is narrowed to byte, and the old Natureza value fills
                            // TipoDocumento.
                            infoConfiguracao.TipoComunicado = (byte)infoConfigAntigoSerasa.TipoComunicado.Value;
                        }
                        if (infoConfigAntigoSerasa.Natureza.HasValue)
                        {
                            infoConfiguracao.TipoDocumento = infoConfigAntigoSerasa.Natureza.Value;
                        }
                        if (infoConfigAntigoSerasa.CodOcorrencia.HasValue)
                        {
                            infoConfiguracao.IdOcorrencia = infoConfigAntigoSerasa.CodOcorrencia.Value;
                        }
                        if (infoConfigAntigoSerasa.MotivoBaixa.HasValue)
                        {
                            infoConfiguracao.MotivoBaixa = infoConfigAntigoSerasa.MotivoBaixa.Value;
                        }

                        infoConfiguracao.UsrCadastro = "SUPORTE";
                        infoConfiguracao.DtCadastro = DateTime.Now;

                        InserirInadimplenciaConfiguracao(infoConfiguracao);
                    }

                    // The condition repeats the three block guards, so the delete runs when at
                    // least one bureau had old records.
                    if ((configuracoesAntigasSpc != null && configuracoesAntigasSpc.Count() > 0) || (configuracoesAntigasSpcBV != null && configuracoesAntigasSpcBV.Count() > 0) || (configuracoesAntigasSerasa != null && configuracoesAntigasSerasa.Count() > 0))
                    {
                        // Old rows are deleted only after all three new configurations are
                        // inserted. configsAntigas accumulates ids from every bureau, so a single
                        // call removes them all. Each insert commits on its own, so a failure
                        // before this line leaves both old and new rows in place.
                        ExcluirInadimplencia(configsAntigas.ToArray());
                    }
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// True while any bureau still has records in the old per-company layout. The migration is
        /// the way to clear them.
        /// </summary>
        public bool ExistemConfiguracoesFormatoAntigo()
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();

                    //busca os registros das configurações antigas
                    List<IIntegracaoConfigDTO> configuracoesAntigasSpc = service.BuscarIntegracaoInadimplencia(IntegracaoTipos.GetNome_int().SpcBrasil).ToList();
                    List<IIntegracaoConfigDTO> configuracoesAntigasSpcBV = service.BuscarIntegracaoInadimplencia(IntegracaoTipos.GetNome_int().SpcBoaVista).ToList();
                    List<IIntegracaoConfigDTO> configuracoesAntigasSerasa = service.BuscarIntegracaoInadimplencia(IntegracaoTipos.GetNome_int().Serasa).ToList();

                    if (configuracoesAntigasSpc.Any() || configuracoesAntigasSpcBV.Any() || configuracoesAntigasSerasa.Any())
                    {
                        return true;
                    }

                    return false;
                }
            }
            catch
            {
                throw;
            }
        }

        public string BuscarTipoDocumentoSPCBoaVistaPorId(int id)
        {
            try
            {
                // Maps a stored TipoDocumento id back to its text form, the inverse of the
                // conversion in the migration.
                string spcbvIdTipoDocumento = SistemaHelper.GetDescricaoStatusString<TipoDocumento>(id.ToString());

                return spcbvIdTipoDocumento;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// True while the data service still returns any operator row in the old layout.
        /// AtualizarEmpreendimentosDoOperadorNovoFormato works through the same query.
        /// </summary>
        public bool ExistemOperadoresFormatoAntigo()
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();
                    // Which rows count as old-format operators is decided by the data service
                    // query.
                    IEnumerable<IIntegracaoConfig> listaOperadores = service.BuscarOperadorFormatoAntigo();

                    return listaOperadores.Any();
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Moves operators still in the old layout, where a single linked company stood for all of
        /// its projects, to an explicit list of company and project pairs.
        /// </summary>
        public void AtualizarEmpreendimentosDoOperadorNovoFormato()
        {
            try
            {
                using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();

                    //busca os registros dos operadores antigos
                    List<IIntegracaoConfig> operadoresAntigos = service.BuscarOperadorFormatoAntigo().ToList();

                    if(operadoresAntigos != null && operadoresAntigos.Count() > 0)
                    {
                        for(int i=0; i < operadoresAntigos.Count(); i++)
                        {
                            // Each operator is reloaded through BuscarInadimplenciaOperador, the
                            // only reader here that fills CodEmpVinculada. That reload also
                            // decrypts the password and resolves the descriptions.
                            IInadimplenciaOperadorDTO infoOperador = BuscarInadimplenciaOperador(operadoresAntigos[i].Num_intc);

                            // Only operators whose old record has a linked company code above zero
                            // get projects added. Every operator is still rewritten below,
                            // re-encrypting the password either way.
                            if(infoOperador.CodEmpVinculada.HasValue)
                            {
                                if(infoOperador.CodEmpVinculada.Value > 0)
                                {
                                    // The migration looks up the linked company's projects as
                                    // "ROOT", so the user's own visibility does not restrict the
                                    // list. Each project found is appended to the operator's
                                    // current list.
                                    List<IEmpresaDto> listaEmpreendimentosAntigo = service.BuscarEmpreendimentos(int.Parse(infoOperador.CodEmpVinculada.Value.ToString()), "ROOT").ToList();

                                    for (int o = 0; o < listaEmpreendimentosAntigo.Count(); o++)
                                    {
                                        EmpreendimentoOperadorDTO infoEmpreendimentos = new EmpreendimentoOperadorDTO();
                                        infoEmpreendimentos.Empresa = listaEmpreendimentosAntigo[o].codigo_emp;
                                        infoEmpreendimentos.Obra = listaEmpreendimentosAntigo[o].obra_emp;
                                        infoEmpreendimentos.UsrCadastro = "SUPORTE";
                                        infoEmpreendimentos.DtCadastro = DateTime.Now;
                                        infoOperador.Empreendimentos.Add(infoEmpreendimentos);
                                    }
                                }
                            }

                            // BuscarInadimplenciaOperador returns the password already decrypted.
                            // It must be encrypted again here, or AlterarInadimplenciaOperador
                            // would store the plain text in the JSON.
                            infoOperador.Senha = CriptografaSenhaAes(infoOperador.Senha);

                            // The update rebuilds the stored projects and users from the row and
                            // adds those in infoOperador that Contains does not find. The
                            // re-encrypted password replaces the stored one.
                            AlterarInadimplenciaOperador(infoOperador);
                        }
                    }
                }
            }
            catch
            {
                throw;
            }
        }
        #endregion

        #region Métodos Auxiliares
        /// <summary>
        /// Both helpers use the shared AES instance. Every stored operator password goes through
        /// this pair.
        /// </summary>
        public string CriptografaSenhaAes(string senha)
        {
            // The encrypted form returned here is what is stored in operator JSON and what the
            // list lookups send to the proxy.
            return _crip.AlgorithmAes.Encriptografar(senha);
        }

        public string DescriptografaSenhaAes(string senha)
        {
            // Expects a value produced by CriptografaSenhaAes. The read paths skip this call for
            // empty strings.
            return _crip.AlgorithmAes.Descriptografar(senha);
        }

        // métodos privados
        /// <summary>
        ///     Metodo para buscar o id (num_int) da integração na tabela integracao.
        ///     Caso esteja inserindo e a integração ainda não esteja cadastrada, o método fará o insert na tabela integracao e 
        ///     retorna o id (num_int) gerado.
        /// </summary>
        /// <param name="integradora"></param>
        /// <returns></returns>
        private int BuscarIdIntegracao(byte integradora)
        {
            try
            {
                int idIntegracao = 0;
                
                // Maps the integradora code to the integration row by substring match on Nome_int,
                // taking the first hit. A code above 2 matches nothing and leaves the id at 0.
                if (integradora == 0)
                {
                    // Each branch reloads the full integration list, and string.Contains is an
                    // ordinal, case-sensitive match. A name that differs only in letter case is
                    // not found, so a new row is inserted.
                    idIntegracao = BuscarIntegracoesInadimplencia().Where(i => i.Nome_int.Contains(IntegracaoTipos.GetNome_int().SpcBrasil))
                                                                   .Select(x => x.Num_int)
                                                                   .FirstOrDefault();
                }
                else if(integradora == 1)
                {
                    idIntegracao = BuscarIntegracoesInadimplencia().Where(i => i.Nome_int.Contains(IntegracaoTipos.GetNome_int().SpcBoaVista))
                                                                   .Select(x => x.Num_int)
                                                                   .FirstOrDefault();
                }
                else if(integradora == 2)
                {
                    idIntegracao = BuscarIntegracoesInadimplencia().Where(i => i.Nome_int.Contains(IntegracaoTipos.GetNome_int().Serasa))
                                                                   .Select(x => x.Num_int)
                                                                   .FirstOrDefault();
                }

                // A missing integration row is created on demand, so the first save for a bureau
                // also registers the bureau itself.
                if(idIntegracao == 0)
                {
                    // For later lookups to find this row, its Nome_int must contain the constant
                    // that the matching branch above searches for.
                    IIntegracao integracaoDTO = FabricaServicos.CriarInstanciaObjeto<IIntegracao>();

                    switch (integradora)
                    {
                        case 0:
                            integracaoDTO.Nome_int = "SPCBrasil";
                            integracaoDTO.Descr_int = "Integração SPC Brasil";
                            break;
                        case 1:
                            integracaoDTO.Nome_int = "SPCBoaVista";
                            integracaoDTO.Descr_int = "Integração SPC Boa Vista";
                            break;
                        case 2:
                            integracaoDTO.Nome_int = "Serasa";
                            integracaoDTO.Descr_int = "Integração Serasa Experian";
                            break;
                        default:
                            break;
                    }

                    // Integration rows created here are stamped as registered by "ROOT" at the
                    // current time and marked active.
                    integracaoDTO.UsrCad_int = "ROOT";
                    integracaoDTO.DataCad_int = DateTime.Now;
                    integracaoDTO.Ativo_int = true;
                    
                    // Codes 3 and above get no row and the method returns 0. The caller then saves
                    // its config with NumInt_intc 0.
                    if(integradora < 3)
                    {
                        // This insert runs in its own unit of work and commits before the caller's
                        // insert starts. A later failure in the caller does not undo it.
                        using (IUauSqlUnitOfWork unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
                        {
                            IConfigInadimplenciaService service = unit.NewService<IConfigInadimplenciaService>();

                            unit.Begin();
                            // The new row's id becomes the method's result, and the calling insert
                            // stores it in NumInt_intc.
                            idIntegracao = (int)service.InserirIntegracao(integracaoDTO);
                            unit.Commit();
                        }
                    }
                }

                return idIntegracao;
            }
            catch
            {
                throw;
            }
        }
        #endregion
    }
}
