/*
 * Manages which digital-signature provider is active in UAU, and reads envelope, signer and
 * process data for the signature screens. The chosen provider is stored as two configuration
 * entries under the DocumentosDigitais integration record: one holds the provider name and one
 * holds the view name. GravarDocumentosDigitaisAtivo writes these entries, and
 * DocumentosDigitaisAtivo and DocumentosDigitaisConfigurado read them back. Write methods join the
 * outer unit of work opened by AtualizacaoIniciar when one exists; otherwise they open and commit
 * their own. The read methods open a short-lived unit of work, map the rows or entities to DTOs,
 * and turn status codes into text through the matching provider's envelope service.
 */
using Talledex.UAU.DocumentosDigitais.AssineOnline;
using Talledex.UAU.DocumentosDigitais.ClickSign;
using Talledex.UAU.DocumentosDigitais.DocuSign;
using Talledex.UAU.DocumentosDigitais.Interfaces;
using Talledex.UAU.DocumentosDigitais.SeniorSign;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Seguranca.Interfaces.UauAPIs;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline;
using Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign;
using static Talledex.UAU.DocumentosDigitais.DocuSign.Envelopes;
using static Talledex.UAU.DocumentosDigitais.ClickSign.Envelopes;
using static Talledex.UAU.DocumentosDigitais.AssineOnline.Envelopes;

namespace Talledex.UAU.DocumentosDigitais
{
    /// <summary>
    /// An instance holds at most one outer unit of work between AtualizacaoIniciar and
    /// AtualizacaoFinalizar or AtualizacaoCancelar. A second AtualizacaoIniciar on the same
    /// instance replaces the stored UnidadeTrabalho without disposing the previous one.
    /// </summary>
    public class DocumentosDigitaisIntegracao : IDocumentosDigitaisIntegracao
    {
        /// <summary>
        /// Configuration key whose value is the provider name. It is written by
        /// GravarDocumentosDigitaisAtivo and read by DocumentosDigitaisConfigurado.
        /// </summary>
        private const string KEY_NomeIntegracao = "AssinaturaAtiva";
        /// <summary>
        /// Configuration key whose value is the view name for the provider's service. It is written
        /// by GravarDocumentosDigitaisAtivo and read by DocumentosDigitaisAtivo.
        /// </summary>
        private const string KEY_NameView = "NameViewAtiva";

        /// <summary>
        /// A new list is built on every access. Each entry is "name|description", which
        /// ListaIntegracoesHomologadasCreate splits on '|'. A name must not contain '|', or the
        /// parts shift, and only the text before a second '|' survives as the description.
        /// </summary>
        private List<string> IntegracoesHomologadas =>
            new List<string>
            {
                $"{Talledex.UAU.DocumentosDigitais.DocuSign.Constantes.TAG_NomeDocuSign}|{Talledex.UAU.DocumentosDigitais.DocuSign.Constantes.TAG_DescricaoDocuSign}",
                $"{Talledex.UAU.DocumentosDigitais.ClickSign.Constantes.TAG_NomeClickSign}|{Talledex.UAU.DocumentosDigitais.ClickSign.Constantes.TAG_DescricaoClickSign}",
                $"{Talledex.UAU.DocumentosDigitais.AssineOnline.Constantes.TAG_NomeAssineOnLine}|{Talledex.UAU.DocumentosDigitais.AssineOnline.Constantes.TAG_DescricaoAssineOnLine}",
                $"{Talledex.UAU.DocumentosDigitais.SeniorSign.Constantes.TAG_NomeSeniorXSign}|{Talledex.UAU.DocumentosDigitais.SeniorSign.Constantes.TAG_DescricaoSeniorXSign}",
            };
        /// <summary>
        /// Filled by ListaIntegracoesHomologadasCreate and rebuilt on every call to
        /// ListaIntegracoesHomologadas, so it reflects the database as it was at the last call.
        /// </summary>
        private List<DTODocumentosDigitais> ListaIntegracoesHomologadasValue;

        /// <summary>
        /// Outer unit of work shared by the write methods. Null means no outer transaction is open,
        /// and each write then commits on its own.
        /// </summary>
        private  IUauSqlUnitOfWork UnidadeTrabalho;

        public DocumentosDigitaisIntegracao()
        {
            // A new instance has no outer transaction until AtualizacaoIniciar is called.
            UnidadeTrabalho = null;
        }

        /// <summary>
        /// Rebuilds the list on every call, running one lookup per supported provider, then returns
        /// the freshly built field.
        /// </summary>
        public List<DTODocumentosDigitais> ListaIntegracoesHomologadas()
        {
            ListaIntegracoesHomologadasCreate();
            return ListaIntegracoesHomologadasValue;
        }
        private void ListaIntegracoesHomologadasCreate()
        {
            // Uses its own unit of work even when UnidadeTrabalho is set, so this read never joins
            // the outer transaction.
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWorkSql.NewService<IDocumentosDigitaisService>();
                ListaIntegracoesHomologadasValue = IntegracoesHomologadas.Select(x =>
                {
                    var retorno = x.Split('|');
                    // Defaults for a provider that has never been registered: inactive, Id 0 and
                    // DateTime.MinValue as the registration date.
                    var documentoDigital = new DTODocumentosDigitais()
                    {
                        Nome = retorno[0],
                        Descricao = retorno[1],
                        Ativo = false,
                        Id = 0,
                        DataCadastro = DateTime.MinValue
                    };

                    // Looks up the most recently registered integration record with this provider
                    // name. If one is found, its active flag, date and number replace the
                    // defaults.
                    var integracao = repository.ConsultarUltimaIntegracaoCadastrada(retorno[0]);
                    if (integracao != null)
                    {
                        documentoDigital.Ativo = integracao.Ativo_int;
                        documentoDigital.DataCadastro =  integracao.DataCad_int;
                        documentoDigital.Id = integracao.Num_int;
                    }
                    return documentoDigital;
                }).ToList();
            }
        }
        /// <summary>
        /// Upserts the provider-name and view-name entries on the DocumentosDigitais integration
        /// record, creating the record first if it does not exist. Both branches run the same
        /// steps; they differ only in which unit of work they use and in whether they commit.
        /// </summary>
        public void GravarDocumentosDigitaisAtivo(string nomeIntegracao, string nameViewServico)
        {
            if (UnidadeTrabalho != null)
            {
                var repositorio = UnidadeTrabalho.NewService<IDocumentosDigitaisService>();
                // Finds the DocumentosDigitais integration record, or creates a new one with a
                // fixed description when none is found.
                var integracao = repositorio.ConsultarIntegracao(IntegracaoTipos.GetNome_int().DocumentosDigitais);
                if (integracao == null)
                {
                    integracao = repositorio.IntegracaoCreateNew(IntegracaoTipos.GetNome_int().DocumentosDigitais, "Serviços de assinaturas de documentos do UAU");
                }

                var listConfiguracoes = new List<IIntegracaoConfig>();
                // Existing entries are loaded only for a record with a positive Num_int. Otherwise
                // the list starts empty and both entries are created below.
                if (integracao.Num_int > 0)
                {
                    listConfiguracoes = repositorio.ConsultarConfiguracao(integracao.Num_int).ToList();
                }

                // FindIndex returns -1 when no entry has this key, and the else branch then
                // appends a new entry. If the key is duplicated, only the first match is updated.
                var posicao = listConfiguracoes.FindIndex(x => x.Configuracao_intc == KEY_NomeIntegracao);
                if (posicao > -1)
                {
                    listConfiguracoes[posicao].Valor_intc = nomeIntegracao;
                }
                else
                {
                    listConfiguracoes.Add(repositorio.IntegracaoConfigCreateNew( integracao.Num_int,KEY_NomeIntegracao, nomeIntegracao));
                }

                // Same upsert for the view-name key. Example: if the record already has the name
                // entry but no view entry, the name value is overwritten and one view entry is
                // added.
                posicao = listConfiguracoes.FindIndex(x => x.Configuracao_intc == KEY_NameView);
                if (posicao > -1)
                {
                    listConfiguracoes[posicao].Valor_intc = nameViewServico;
                }
                else
                {
                    listConfiguracoes.Add(repositorio.IntegracaoConfigCreateNew(integracao.Num_int,KEY_NameView, nameViewServico));
                }

                // Saves the record and the entries in the outer unit of work without committing.
                // The commit happens later in AtualizacaoFinalizar, or AtualizacaoCancelar
                // discards it.
                repositorio.GravarIntegracaoConfiguracao(integracao, listConfiguracoes.ToArray());

            }
            else
            {
                // Standalone path: Begin runs before any query, and Commit runs only after the
                // save succeeds. If an exception is thrown, the using block disposes the unit of
                // work without committing.
                using (var unidadeTrabalho = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var repositorio = unidadeTrabalho.NewService<IDocumentosDigitaisService>();
                    unidadeTrabalho.Begin();

                    var integracao = repositorio.ConsultarIntegracao(IntegracaoTipos.GetNome_int().DocumentosDigitais);
                    if (integracao == null)
                    {
                        integracao = repositorio.IntegracaoCreateNew(IntegracaoTipos.GetNome_int().DocumentosDigitais, "Serviços de assinaturas de documentos do UAU");
                    }

                    var listConfiguracoes = new List<IIntegracaoConfig>();
                    if (integracao.Num_int > 0)
                    {
                        listConfiguracoes = repositorio.ConsultarConfiguracao(integracao.Num_int).ToList();
                    }

                    var posicao = listConfiguracoes.FindIndex(x => x.Configuracao_intc == KEY_NomeIntegracao);
                    if (posicao > -1)
                    {
                        listConfiguracoes[posicao].Valor_intc = nomeIntegracao;
                    }
                    else
                    {
                        listConfiguracoes.Add(repositorio.IntegracaoConfigCreateNew(integracao.Num_int, KEY_NomeIntegracao, nomeIntegracao));
                    }
                    
                    posicao = listConfiguracoes.FindIndex(x => x.Configuracao_intc == KEY_NameView);
                    if (posicao > -1)
                    {
                        listConfiguracoes[posicao].Valor_intc = nameViewServico;
                    }
                    else
                    {
                        listConfiguracoes.Add(repositorio.IntegracaoConfigCreateNew(integracao.Num_int, KEY_NameView, nameViewServico));
                    }
                    repositorio.GravarIntegracaoConfiguracao(integracao, listConfiguracoes.ToArray());
                    unidadeTrabalho.Commit();
                }
            }
        }

        /// <summary>
        /// Returns the active view name, or an empty string when no configuration exists or no
        /// active view entry is found.
        /// </summary>
        public string DocumentosDigitaisAtivo()
        {
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Looks up configuration by integration name, whereas
                // GravarDocumentosDigitaisAtivo looks it up by the record's Num_int.
                var listConfiguracoes = unitOfWorkSql.NewService<IDocumentosDigitaisService>().ConsultarConfiguracao(IntegracaoTipos.GetNome_int().DocumentosDigitais).ToList();
                if (listConfiguracoes == null || listConfiguracoes.Count == 0)
                {
                    return string.Empty;
                }

                // Entries whose Ativo_intc is false are ignored. If several active entries share
                // the key, the first one returned by the query wins.
                var configuracao = listConfiguracoes.Where(x => x.Ativo_intc && x.Configuracao_intc == KEY_NameView).FirstOrDefault();

                if (configuracao == null)
                {
                    return string.Empty;
                }

                return configuracao.Valor_intc;
            }
        }

        /// <summary>
        /// Returns the configured provider name, with the same empty-string results as
        /// DocumentosDigitaisAtivo.
        /// </summary>
        public string DocumentosDigitaisConfigurado()
        {
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var listConfiguracoes = unitOfWorkSql.NewService<IDocumentosDigitaisService>().ConsultarConfiguracao(IntegracaoTipos.GetNome_int().DocumentosDigitais).ToList();
                if (listConfiguracoes == null || listConfiguracoes.Count == 0)
                {
                    return string.Empty;
                }

                var configuracao = listConfiguracoes.Where(x => x.Ativo_intc && x.Configuracao_intc == KEY_NomeIntegracao).FirstOrDefault();

                if (configuracao == null)
                {
                    return string.Empty;
                }

                return configuracao.Valor_intc;
            }
        }
        /// <summary>
        /// Deactivates every active integration whose name is in the supported-provider list. It
        /// follows the same outer-or-own unit of work pattern as GravarDocumentosDigitaisAtivo.
        /// </summary>
        public void DesativarIntegracoes()
        {
            if (UnidadeTrabalho != null)
            {
                var repositorio = UnidadeTrabalho.NewService<IDocumentosDigitaisService>();
                // The name list is read through a separate unit of work that
                // ListaIntegracoesHomologadas opens, not through UnidadeTrabalho.
                var listaIntegracoes = ListaIntegracoesHomologadas();
                // Builds a quoted, comma-separated list of names. For example, names A and B
                // become 'A','B'.
                repositorio.DesativarIntegracoesAtivas(string.Join(",",listaIntegracoes.Select(x => $"'{x.Nome}'")));
            }
            else
            {
                using (var unidadeTrabalho = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var repositorio = unidadeTrabalho.NewService<IDocumentosDigitaisService>();
                    unidadeTrabalho.Begin();

                    var listaIntegracoes = ListaIntegracoesHomologadas();
                    repositorio.DesativarIntegracoesAtivas(string.Join(",", listaIntegracoes.Select(x => $"'{x.Nome}'")));

                    unidadeTrabalho.Commit();
                }
            }
        }


        public bool ExisteUauApi()
        {
            // Asks the security configuration service, created through FabricaServicos, whether an
            // active UAU API exists.
            return FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.Seguranca.Interfaces.UauAPIs.IConfiguracao>().ExisteUauApiAtiva();
        }
        public List<DTODocumentosDigitais> ConsultarDocumentosDigitaisAtivos()
        {
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosDigitaisService>();
                var listDocs = new List<DTODocumentosDigitais>();
                foreach (var item in repositorio.ConsultarDocumentosDigitalAtivo())
                {
                    listDocs.Add(new DTODocumentosDigitais
                    {
                        Id = item.Num_int, Nome = item.Nome_int, Descricao = item.Descr_int, DataCadastro = item.DataCad_int ,Ativo = item.Ativo_int
                    });
                }
                return listDocs;
            }
        }

        /// <summary>
        /// Routes the numeric status to the matching provider's envelope service by casting it to
        /// that provider's StatusEnvelopes enum. Any provider name not matched here gets an empty
        /// description. The cast does not check that the number is a defined enum value.
        /// </summary>
        private string GetDescricaoStatus(string documentoDigital, int status)
        {
            if (documentoDigital == IntegracaoTipos.GetNome_int().DocuSign)
            {
               return FabricaServicos.CriarInstanciaObjeto<Interfaces.DocuSign.IEnvelopes>().GetDescricaoStatusDocuSign((DocuSign.Envelopes.StatusEnvelopes)status);
            }
            else if (documentoDigital == IntegracaoTipos.GetNome_int().ClickSign)
            {
                return FabricaServicos.CriarInstanciaObjeto<Interfaces.ClickSign.IEnvelopes>().GetDescricaoStatusClickSign((ClickSign.Envelopes.StatusEnvelopes)status);
            }
            else if (documentoDigital == IntegracaoTipos.GetNome_int().AssineOnLine)
            {
                return FabricaServicos.CriarInstanciaObjeto<Interfaces.AssineOnline.IEnvelopes>().GetDescricaoStatusAssineOnline((AssineOnline.Envelopes.StatusEnvelopes)status);
            }
            return string.Empty;
        }
        /// <summary>
        /// Each row's status is turned into a description using that row's own provider.
        /// Convert.ToInt32 throws if StatusDoEnvelope is empty or not numeric. The codigoDoEnvelope
        /// argument is passed to the query.
        /// </summary>
        public List<DTOEnvelopeDeDocumentos> ConsultarEnvelopesDeDocumentos( DateTime? dataInicio = null, DateTime? DataFim = null, string Status = null, int? codigoDoEnvelope = null, string ServicosAssinatura = null, string listProcSemPerm = null)
        {
            var listDocs = new List<DTOEnvelopeDeDocumentos>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();
                // Runs the envelope query with the given filters. Every column read below must be
                // present in the returned table.
                var dataTable = repositorio.ConsultarDocumentosEnviados(string.Empty, codigoDoEnvelope,Status,dataInicio,DataFim, ServicosAssinatura, true, listProcSemPerm);
               
                foreach (DataRow item in dataTable.Rows)
                {
                    // The status column is converted with Convert.ToInt32 before the DTO is built,
                    // so a non-numeric status aborts the whole listing.
                    var statusDescricao = GetDescricaoStatus(item["DocumentoDigital"].ToString(), Convert.ToInt32(item["StatusDoEnvelope"].ToString()));
                    listDocs.Add(new DTOEnvelopeDeDocumentos
                    {
                        Status = item["StatusDoEnvelope"].ToString(), StatusDescricao = statusDescricao, ServicoDocDigital = item["DocumentoDigital"].ToString(),
                        Id = Convert.ToInt32(item["num_envelope"]),Descricao = item["Descricao"].ToString(), ProcessoVinculado = item["Processo Vinculado"].ToString(), DataCadastro = Convert.ToDateTime(item["DataDeCad"]),UsuarioDeCadastro = item["UsrDeCad"].ToString(),NumExterno =item["NumExterno_env"].ToString()
                    });
                }
            }
            return listDocs;
        }

        /// <summary>
        /// Lists the envelopes linked to one process, identified by type, company, construction
        /// site code and code. It maps rows the same way as ConsultarEnvelopesDeDocumentos but
        /// leaves ProcessoVinculado unset.
        /// </summary>
        public List<DTOEnvelopeDeDocumentos> ConsultarEnvelopesDeDocumentosProcessosVinculado(int tipoProcesso, int empresa, string obra, string codigo)
        {
            var lstData = new List<DTOEnvelopeDeDocumentos>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();
                var dataTable = repositorio.ConsultarDocumentosEnviadosProcessosVinculados(tipoProcesso, empresa, obra, codigo);

                foreach (DataRow item in dataTable.Rows)
                {
                    // The status text comes from the row's own provider, so one list can mix
                    // descriptions from several providers.
                    var statusDescricao = GetDescricaoStatus(item["DocumentoDigital"].ToString(), Convert.ToInt32(item["StatusDoEnvelope"].ToString()));
                    lstData.Add(new DTOEnvelopeDeDocumentos
                    {
                        Status = item["StatusDoEnvelope"].ToString(),
                        StatusDescricao = statusDescricao,
                        ServicoDocDigital = item["DocumentoDigital"].ToString(),
                        Id = Convert.ToInt32(item["num_envelope"]),
                        Descricao = item["Descricao"].ToString(),
                        DataCadastro = Convert.ToDateTime(item["DataDeCad"]),
                        UsuarioDeCadastro = item["UsrDeCad"].ToString(),
                        NumExterno = item["NumExterno_env"].ToString()
                    });
                }
            }
            return lstData;
        }
        /// <summary>
        /// Lists the signers of the envelopes that match the filters. Each row carries the signer's
        /// status and also the status of the envelope.
        /// </summary>
        public List<DTOSignatariosDoEnvelope> ConsultarSignatariosDoEnvelope(DateTime? dataInicio = null, DateTime? DataFim = null, int? Status = null, int? codigoDoEnvelope = null)
        {
            var listDocs = new List<DTOSignatariosDoEnvelope>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();
                var dataTable = repositorio.ConsultarAssinaturasEnviadas(string.Empty, codigoDoEnvelope, Status, dataInicio,DataFim);
                        
                foreach (DataRow item in dataTable.Rows)
                {
                    // The signer status in Status_enva goes through the same envelope-status
                    // mapping as the envelope lists. A non-numeric value throws here.
                    var statusDescricao = GetDescricaoStatus(item["DocumentoDigital"].ToString(), Convert.ToInt32(item["Status_enva"].ToString()));
                    listDocs.Add(new DTOSignatariosDoEnvelope
                    {
                        Id = Convert.ToInt32(item["id_assinatura"]),
                        Status = item["Status_enva"].ToString(), ServicoDocDigital = item["DocumentoDigital"].ToString(),StatusDescricao = statusDescricao,
                        Nome = item["Nome_enva"].ToString(), Email = item["Email_enva"].ToString(), StatusDoEnvelope = item["StatusDoEnvelope"].ToString(), AcaoSignatario = byte.Parse(item["AcaoSignatario_enva"].ToString())
                    });
                }
            }
            return listDocs;
        }

        public List<IEnvelopesDocs> ConsultarArquivosDoEnvelope(int codigoDoEnvelope)
        {
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // ToList loads the files before the unit of work is disposed, so the caller gets
                // loaded data and no open query.
                return unitOfWorkSql.NewService<IDocumentosEnvelopesService>().ConsultarDocumentos(codigoDoEnvelope).ToList();
            }
        }
        /// <summary>
        /// Opens the outer transaction used by the write methods. It must be followed by
        /// AtualizacaoFinalizar or AtualizacaoCancelar, or the unit of work is never released.
        /// </summary>
        public void AtualizacaoIniciar()
        {
            UnidadeTrabalho = UauUnitOfWorkEx.SqlNewUnitOfWork();
            UnidadeTrabalho.Begin();
        }
        /// <summary>
        /// Commits only if the transaction is still open. The finally block disposes and clears
        /// UnidadeTrabalho even when Commit throws, so later writes fall back to their own
        /// transactions. Called without AtualizacaoIniciar, it throws a NullReferenceException.
        /// </summary>
        public void AtualizacaoFinalizar()
        {
            try
            {
                if (UnidadeTrabalho.IsBeginOpen())
                {
                    UnidadeTrabalho.Commit();
                }
            }
            finally
            {
                UnidadeTrabalho.Dispose();
                UnidadeTrabalho = null;
            }
        }
        /// <summary>
        /// Aborts, then disposes, then clears UnidadeTrabalho, in that order, so nothing written
        /// since AtualizacaoIniciar is committed. Calling it without AtualizacaoIniciar throws.
        /// </summary>
        public void AtualizacaoCancelar()
        {
            UnidadeTrabalho.Abort();
            UnidadeTrabalho.Dispose();
            UnidadeTrabalho = null;
        }
        /// <summary>
        /// Lists the people and e-mails registered under the given category code.
        /// </summary>
        public List<IPessoasEmailDto> ConsultaPessoasEnvelopeCategoria(string CodCat_cp)
        {
            List<IPessoasEmailDto> Retorno = new List<IPessoasEmailDto>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();
                var dataTable = repositorio.ConsultarPessoasEmailCategoria(CodCat_cp);

                // ToList runs inside the using block so the results exist before the unit of work
                // is disposed.
                Retorno = dataTable.ToList();
            }
            return Retorno;
        }
        /// <summary>
        /// Lists all people with e-mails available as envelope recipients, with no category filter.
        /// </summary>
        public List<IPessoasEmailDto> ConsultaPessoasEnvelope()
        {
            var Retorno = new List<IPessoasEmailDto>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();
                var dataTable = repositorio.ConsultarPessoasEmail();

                Retorno = dataTable.ToList();
            }
            return Retorno;
        }
        /// <summary>
        /// Lists the categories used to group envelope recipients.
        /// </summary>
        public List<ICategoriaPessoasEmailDto> ConsultaCategoriaPessoasEnvelope()
        {
            var Retorno = new List<ICategoriaPessoasEmailDto>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();
                var dataTable = repositorio.ConsultarCategoriaPessoasEmail();

                Retorno = dataTable.ToList();
            }
            return Retorno;
        }

        /// <summary>
        /// Lists the sales of one company and construction site code that can be linked to an
        /// envelope.
        /// </summary>
        public List<IVendas> ConsultarVendasProcesso(int empresa, string obra)
        {
            var Retorno = new List<IVendas>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();

                Retorno = repositorio.ConsultarVendasProcesso(empresa,obra).ToList();

            }
            return Retorno;
        }

        /// <summary>
        /// Lists the rights-transfer records for the company and construction site code. The
        /// current UAU user from ContextoSeguranca is passed to the query.
        /// </summary>
        public List<IVendaHist> ConsultarCessaoDireitoProcesso(int empresa, string obra)
        {
            var Retorno = new List<IVendaHist>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();

                Retorno = repositorio.ConsultarCessaoDireitoProcesso(empresa, obra, ContextoSeguranca.UsuarioUAU).ToList();

            }
            return Retorno;
        }

        /// <summary>
        /// Lists the contract cancellations for the company and construction site code, again
        /// passing the current UAU user to the query.
        /// </summary>
        public List<IVendaDistrato> ConsultarDistratoProcesso(int empresa, string obra)
        {
            var Retorno = new List<IVendaDistrato>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();
                Retorno = repositorio.ConsultarDistratoProcesso(empresa, obra, ContextoSeguranca.UsuarioUAU).ToList();
            }
            return Retorno;
        }
        /// <summary>
        /// Lists the records for the company and construction site code that
        /// ConsultarRecegociacaoProcesso returns, passing the current user as the other queries do.
        /// </summary>
        public List<IVendaHist> ConsultarRecegociacaoProcesso(int empresa, string obra)
        {
            var Retorno = new List<IVendaHist>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();

                Retorno = repositorio.ConsultarRecegociacaoProcesso(empresa, obra, ContextoSeguranca.UsuarioUAU).ToList();

            }
            return Retorno;
        }

        /// <summary>
        /// Lists the people available for process linking. It takes no filters and no user.
        /// </summary>
        public List<IPessoas> ConsultarPessoasProcesso()
        {
            var Retorno = new List<IPessoas>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();

                Retorno = repositorio.ConsultarPessoasProcesso().ToList();

            }
            return Retorno;
        }
        /// <summary>
        /// Lists payment-process key data for the company and construction site code, filtered with
        /// the current UAU user.
        /// </summary>
        public List<IDadosProcPagamentoChaveDTO> ConsultarDadosProcPagamentoProcesso(int empresa, string obra)
        {
            var Retorno = new List<IDadosProcPagamentoChaveDTO>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();

                Retorno = repositorio.ConsultarDadosProcPagamentoProcesso(empresa, obra, ContextoSeguranca.UsuarioUAU).ToList();

            }
            return Retorno;
        }

        /// <summary>
        /// Lists the configured processes, passing processosSemPerm to the query unchanged.
        /// </summary>
        public List<IIntegracaoOpcoesAvancadas> ConsultarProcessosConfigurados(string processosSemPerm)
        {
            var Retorno = new List<IIntegracaoOpcoesAvancadas>();
            using (var unitOfWorkSql = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repositorio = unitOfWorkSql.NewService<IDocumentosEnvelopesService>();
                Retorno = repositorio.ConsultarProcessosConfigurados(processosSemPerm).ToList();
            }
            return Retorno;
        }
    }
}
