/*
 * Sends documents to DocuSign for signature and keeps the local envelope, document and signer
 * records in step with DocuSign. Public operations first call AcessoAutorizado, which loads and
 * caches the DocuSign access settings in acessoDocuSign. The CreateApiMetodo builders read those
 * cached settings to form each REST route. CriarEnvelope posts a new envelope and saves it only
 * after DocuSign accepts it. AtualizarEnvelopeStatus applies a status payload to the saved rows,
 * while the cancel and download operations act on an existing envelope. Every outcome the user
 * should see goes out through the Executando event rather than an exception.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Text;
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.DocuSign.Modelos;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign;
using Talledex.UAU.DocumentosDigitais.Repositorios;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Seguranca.Interfaces.UauAPIs;
using Dradevio.Utils.Classes;

namespace Talledex.UAU.DocumentosDigitais.DocuSign
{
    /// <summary>
    /// Each instance keeps its DocuSign access state between calls, so one instance can run several
    /// operations and reuse the same token until it expires.
    /// </summary>
    public class Envelopes : ApiBase, Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign.IEnvelopes
    {
        /// <summary>
        /// Null until the first successful AcessoAutorizado call. The route builders dereference
        /// it, so they must only run after that check has passed.
        /// </summary>
        private ConfiguracaoAcesso acessoDocuSign { get; set; }

        /// <summary>
        /// The base is built with an empty address because every route below builds its own
        /// absolute URI from the stored BaseUri. Access is left null so that configuration is
        /// loaded lazily on first use.
        /// </summary>
        public Envelopes() : base("")
        {
            acessoDocuSign = null;
        }

        /// <summary>
        /// Carries every success or failure message from this class. Callers must subscribe to it
        /// to learn why a method returned false.
        /// </summary>
        public event DocumentosDigitaisEventHandler Executando;



        public string[] GetFiltroDocumentosSuportados
        {
            get
            {
                return Constantes.VALUES_ExtensaoDocumentosSuportados;
            }
        }

        public long MaxFileSize
        {
            get
            {
                return Constantes.VALUES_MaxFileSize;
            }
        }

        /// <summary>
        /// Returns true only when DocuSign accepts the envelope, reports a status that maps to
        /// StatusEnvelopes, and the local rows are written. Any earlier failure returns false and
        /// reports the reason through Executando.
        /// </summary>
        public bool CriarEnvelope(List<IEnvelopesDocsDto> documentos, List<IEnvelopesAssinaturas> pessoas)
        {
            if (!AcessoAutorizado())
            {
                return false;
            }
            var env = new EnvelopeDefinition();

            // The envelope is created with the status string derived for Criado, which makes
            // DocuSign send it right away instead of keeping it as a draft.
            env.Status = GetValorStatusDocuSign(StatusEnvelopes.Criado);
            env.Documents = ConvertRepositorioDocumentosToDocuSign(documentos);

            var rept = new Recipients();
            // Signer order comes from Ordem_enva, which serves as both the recipient id and the
            // routing order. See ConvertRepositorioPessoasToDocuSign.
            rept.Signers = ConvertRepositorioPessoasToDocuSign(pessoas);
            env.Recipients = rept;

            using (var con = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var InSvrInt = con.NewService<IDocumentosDigitaisService>();

                var DocEnvSvrInt = con.NewService<IDocumentosEnvelopesService>();

                // Uses the most recently registered DocuSign integration, the same one
                // AcessoAutorizado reads. Its Num_int selects the configuration rows.
                IIntegracao integ = InSvrInt.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().DocuSign);

                // The configuration value stored under KEY_Remetente becomes the email subject.
                // When that row is absent, the fixed Portuguese subject below is used.
                IIntegracaoConfig config = InSvrInt.ConsultarConfiguracao(integ.Num_int).Where(x => x.Configuracao_intc == Constantes.KEY_Remetente).FirstOrDefault();

                if (config == null)
                {
                    env.EmailSubject = "Assinar Documentos";
                }
                else
                {
                    env.EmailSubject = config.Valor_intc;
                }

                // May be null when no API URL is configured. In that case the envelope is sent
                // with no status webhook.
                env.EventNotification = CreateNotificacaoWebHook();
                var parametro = CreateApiMetodoCriarEnvelope();
                var resquisicao = new ApiRequest();
                resquisicao.AddObjectJson(env);
                var resposta = ExecutarRequest(parametro, resquisicao);

                // Only 200 and 201 count as success. Every other code falls through to the error
                // report below.
                if (resposta.StatusCode == System.Net.HttpStatusCode.OK || resposta.StatusCode == System.Net.HttpStatusCode.Created)
                {
                    var envSummary = resposta.DeserializarResposta<EnvelopeSummary>();
                    int status = GetValorStatus(envSummary.Status);
                    // An unmapped status stops the method before any local write. The envelope can
                    // then exist at DocuSign with no local record.
                    if (status < 0)
                    {
                        OnExecutando(false, $"O status do envelope vindo da DocuSign de valor {envSummary.Status}, não corresponde a nenhum item do layout de integração atual com o UAU.");
                        return false;
                    }

                    // The transaction opens only after the remote call succeeds, so the header
                    // row, document rows and signer rows are committed together. If any insert
                    // throws, Commit is never reached.
                    con.Begin();
                    // The status is stored as a byte, which is why the StatusEnvelopes values must
                    // stay between 0 and 255.
                    var docEnv             = DocEnvSvrInt.EnvelopesCreateNew(acessoDocuSign.Num_int, env.EmailSubject, envSummary.EnvelopeId, ((byte)status));
                    IEnvelopesDocs[] envdc = documentos.ToArray();
                    EnvelopesRepository.GravarEnvelopeAssinaturaDocumentos(IntegracaoTipos.GetNome_int().DocuSign, docEnv, envdc, pessoas.ToArray());
                    con.Commit();
                    OnExecutando(true, "Envelope de documento(s) para ser(em) assinado(s) criados com sucesso.\nStatus atual " + GetDescricaoStatus(envSummary.Status));
                    return true;
                }
                // Builds a multi-line message. It prefers DocuSign's structured ErrorDetails, then
                // falls back to the HTTP code, the raw body and any transport exception text.
                var sbMsg = new StringBuilder();
                sbMsg.AppendLine("Não foi possível criar o envelope com o(s) documento(s) para ser(em) assinados. A DocuSign retornou a seguinte falha:");
                try
                {
                    var retErr = resposta.DeserializarResposta<EnvelopeSummary>();
                    if (retErr != null && retErr.ErrorDetails != null)
                    {
                        sbMsg.AppendLine($"{retErr.ErrorDetails.ErrorCode} - {retErr.ErrorDetails.Message}");
                    }
                    else
                    {
                        sbMsg.AppendLine($"CODE Resposta = {((int)resposta.StatusCode)}");
                        if (!string.IsNullOrEmpty(resposta.Resposta))
                        {
                            sbMsg.AppendLine(resposta.Resposta);
                        }
                        if (!string.IsNullOrEmpty(resposta.MensagemException))
                        {
                            sbMsg.AppendLine(resposta.MensagemException);
                        }
                    }
                }
                catch
                {
                    sbMsg.AppendLine($"CODE Resposta = {((int)resposta.StatusCode)}");
                    if (!string.IsNullOrEmpty(resposta.Resposta))
                    {
                        sbMsg.AppendLine(resposta.Resposta);
                    }
                    if (!string.IsNullOrEmpty(resposta.MensagemException))
                    {
                        sbMsg.AppendLine(resposta.MensagemException);
                    }
                }
                OnExecutando(false, sbMsg.ToString());
            }
            return false;
        }

        /// <summary>
        /// Applies an envelope status payload given as a JSON string to the saved envelope and its
        /// signers. It returns false only when the payload does not deserialize or no matching
        /// local envelope exists. Otherwise it returns true, even if nothing changed.
        /// </summary>
        public bool AtualizarEnvelopeStatus(string classeSerializavel)
        {
            var envelopeJson = JsonDeserializar<Envelope>(classeSerializavel);

            if (envelopeJson == null)
            {
                return false;
            }
            using (var con = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var integracaoSer = con.NewService<IDocumentosDigitaisService>();

                var InSvrInt = integracaoSer.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().DocuSign);

                var DocEnvSvrInt = con.NewService<IDocumentosEnvelopesService>();

                // The envelope is found by DocuSign's EnvelopeId within the latest DocuSign
                // integration. A payload from an envelope created under an older integration
                // number will not match.
                Talledex.UAU.Dal.Interfaces.Entity.IEnvelopes integracoesDocsDto = DocEnvSvrInt.ConsultarEnvelopePorNumeroExterno(InSvrInt.Num_int, envelopeJson.EnvelopeId);

                if (integracoesDocsDto == null)
                {
                    return false;
                }

                con.Begin();

                // Unknown status strings are ignored rather than rejected. For example,
                // "completed" maps to Concluido (2) and is written only if the stored byte
                // differs, so repeated payloads cause no extra updates.
                int status = GetValorStatus(envelopeJson.Status);

                if (status > -1)
                {
                    if (integracoesDocsDto.Status_env != (byte)status)
                    {
                        integracoesDocsDto.Status_env = (byte)status;
                        DocEnvSvrInt.AlterarEnvelope(integracoesDocsDto);
                    }
                }


                if (envelopeJson.Recipients != null)
                {
                    if (envelopeJson.Recipients.Signers != null)
                    {
                        if (envelopeJson.Recipients.Signers.Count > 0)
                        {
                            // Local signers are loaded once per payload and matched in memory for
                            // each signer the payload carries.
                            IEnumerable<IEnvelopesAssinaturas> pessoaRepositorio = DocEnvSvrInt.ConsultarAssinaturasPorEnvelope(integracoesDocsDto.Num_env);

                            foreach (var item in envelopeJson.Recipients.Signers)
                            {
                                // Email matching ignores case. When two local signers share an
                                // email, only the first one found is updated. Payload signers with
                                // no local match are skipped.
                                IEnvelopesAssinaturas pessoa = pessoaRepositorio.Where(x => x.Email_enva.ToLower() == item.Email.ToLower()).FirstOrDefault();

                                if (pessoa != null)
                                {
                                    // Reuses the status variable for each signer's own status,
                                    // which is mapped through the same StatusEnvelopes table as
                                    // the envelope.
                                    status = GetValorStatus(item.Status);

                                    if (status > -1)
                                    {
                                        if (pessoa.Status_enva != (byte)status)
                                        {
                                            pessoa.Status_enva = (byte)status;
                                            DocEnvSvrInt.AlterarAssinaturas(pessoa);
                                        }
                                    }
                                }

                            }
                        }
                    }
                }


                // Envelope and signer updates are committed as one unit. Nothing is committed when
                // the method returns early before Begin.
                con.Commit();
            }


            return true;
        }

        /// <summary>
        /// Maps each signer row to a DocuSign signer. Ordem_enva 2 becomes RecipientId "2" and
        /// RoutingOrder "2", so signers with equal Ordem_enva share an id and a routing step.
        /// </summary>
        private List<Signer> ConvertRepositorioPessoasToDocuSign(List<IEnvelopesAssinaturas> pessoas)
        {
            var retorno = new List<Signer>();
            retorno = pessoas.Select(x => new Signer()
            {
                RecipientId  = x.Ordem_enva.ToString(),
                RoutingOrder = x.Ordem_enva.ToString(),
                Name         = x.Nome_enva,
                Email        = x.Email_enva
            }).ToList();

            return retorno;
        }

        /// <summary>
        /// Maps each document row to a DocuSign document whose id is its Ordem_envd. The content is
        /// sent exactly as the base64 text stored in DocumentoBase64_envd.
        /// </summary>
        private List<Document> ConvertRepositorioDocumentosToDocuSign(List<IEnvelopesDocsDto> documentos)
        {
            var retorno = new List<Document>();
            retorno = documentos.Select(x => new Document
            {
                DocumentId = x.Ordem_envd.ToString(),
                Name = x.Nome_envd,
                FileExtension = x.Extensao_envd,
                DocumentBase64 = x.DocumentoBase64_envd
            }).ToList();

            return retorno;
        }

        /// <summary>
        /// Subscribes the envelope to five status events, which are posted to the API URL combined
        /// with the envelope-update route. It returns null when that URL is empty, so envelopes are
        /// then created without notifications.
        /// </summary>
        private EventNotification CreateNotificacaoWebHook()
        {
            var  apiConfig = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.Seguranca.Interfaces.UauAPIs.IConfiguracao>();
            string url     = apiConfig.ConsultarEnderecoUrlApi();
            if (string.IsNullOrEmpty(url))
            {
                return null;
            }
            // DocuSign is asked to require acknowledgment and to log deliveries. Format, included
            // items and version come from the WEBHOOK constants.
            var retorno = new EventNotification()
            {
                EnvelopeEvents = new List<EnvelopeEvent>()
                {
                       CriarEventoStatusEnvelope(StatusEnvelopes.Criado),
                       CriarEventoStatusEnvelope(StatusEnvelopes.Entregue),
                       CriarEventoStatusEnvelope(StatusEnvelopes.Concluido),
                       CriarEventoStatusEnvelope(StatusEnvelopes.Recusado),
                       CriarEventoStatusEnvelope(StatusEnvelopes.Cancelado)
                },
                EventData = new ConnectEventData(Constantes.WEBHOOK_Formato, Constantes.WEBHOOK_IncluirItensRetorno.ToList(), Constantes.WEBHOOK_Versao),
                RequireAcknowledgment = "true",
                LoggingEnabled        = "true",
                Url = SistemaHelpers.UriCombine(url, Constantes.WEBHOOK_UrlAtualizacaoEnvelope)
            };

            return retorno;
        }

        /// <summary>
        /// Document content is left out of event payloads unless incluirDocumento is set. Every
        /// caller in this class uses the default of false.
        /// </summary>
        private EnvelopeEvent CriarEventoStatusEnvelope(StatusEnvelopes status, bool incluirDocumento = false)
        {
            var retorno = new EnvelopeEvent()
            {
                EnvelopeEventStatusCode = GetValorStatusDocuSign(status),
                IncludeDocuments = incluirDocumento ? "true" : "false"
            };

            return retorno;
        }

        public string GetDescricaoStatusDocuSign(StatusEnvelopes status)
        {
            return SistemaHelpers.GetDescricaoStatus(status);
        }

        public string GetValorStatusDocuSign(StatusEnvelopes status)
        {
            return SistemaHelpers.GetValorStatus(status);
        }

        /// <summary>
        /// Converts a DocuSign status string into the matching StatusEnvelopes number. Callers
        /// treat a negative result as no matching member.
        /// </summary>
        public int GetValorStatus(string status)
        {
            return SistemaHelpers.GetValorStatusString<StatusEnvelopes>(status);
        }

        public string GetDescricaoStatus(string status)
        {
            return SistemaHelpers.GetDescricaoStatusString<StatusEnvelopes>(status);
        }

        /// <summary>
        /// All four route builders share the same pattern: an absolute URI from BaseUri, format and
        /// account id as path-segment values, and the cached authorization token as a header. They
        /// throw if acessoDocuSign has not yet been loaded.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoCriarEnvelope()
        {
            var metodo = SistemaHelpers.UriCombine(this.acessoDocuSign.BaseUri, Constantes.URL_Envelopes);
            var parametro = new ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, metodo);
            parametro.PathSegParameter.Add("format", "json");
            parametro.PathSegParameter.Add(Constantes.KEY_AccountId, this.acessoDocuSign.UserId);
            parametro.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, this.acessoDocuSign.TokenAutorizacao);
            parametro.HeaderParameter.Add("Accept", "application/json");
            return parametro;
        }

        /// <summary>
        /// Uses PUT on the envelope resource, which CancelandoDocumentos sends with a voided status
        /// body.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoCancelarEnvelope(string envelopeId)
        {
            var metodo = SistemaHelpers.UriCombine(this.acessoDocuSign.BaseUri, Constantes.URL_Envelopes + "/" + envelopeId);

            var parametro = new ApiMethodRoute(TipoMetodo.PUT, TipoContent.JSON, metodo);
            parametro.PathSegParameter.Add("format", "json");
            parametro.PathSegParameter.Add(Constantes.KEY_AccountId, this.acessoDocuSign.UserId);
            parametro.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, this.acessoDocuSign.TokenAutorizacao);
            parametro.HeaderParameter.Add("Accept", "application/json");
            return parametro;
        }

        private ApiMethodRoute CreateApiMetodoBaixarDocumentos(string envelopeId, string docId)
        {
            var metodo = SistemaHelpers.UriCombine(this.acessoDocuSign.BaseUri, Constantes.URL_Envelopes + "/" + envelopeId + "/documents/" + docId);
            var parametro = new ApiMethodRoute(TipoMetodo.GET, TipoContent.JSON, metodo);
            parametro.PathSegParameter.Add("format", "json");
            parametro.PathSegParameter.Add(Constantes.KEY_AccountId, this.acessoDocuSign.UserId);
            parametro.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, this.acessoDocuSign.TokenAutorizacao);
            // Asks for the file as PDF. BaixandoDocumentos writes the returned bytes unchanged.
            parametro.HeaderParameter.Add("Accept", "application/pdf");
            return parametro;
        }

        private ApiMethodRoute CreateApiMetodoListarDocumentos(string envelopeId)
        {
            var metodo = SistemaHelpers.UriCombine(this.acessoDocuSign.BaseUri, Constantes.URL_Envelopes + "/" + envelopeId + "/documents");
            var parametro = new ApiMethodRoute(TipoMetodo.GET, TipoContent.JSON, metodo);
            parametro.PathSegParameter.Add("format", "json");
            parametro.PathSegParameter.Add(Constantes.KEY_AccountId, this.acessoDocuSign.UserId);
            parametro.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, this.acessoDocuSign.TokenAutorizacao);
            parametro.HeaderParameter.Add("Accept", "application/json");
            return parametro;
        }

        /// <summary>
        /// Voids one DocuSign envelope. All documents passed in are expected to belong to that
        /// envelope, because only the first document's external id is used. An empty list throws
        /// inside the try and is reported as a failure.
        /// </summary>
        public bool CancelandoDocumentos(List<IEnvelopesDocsDto> documentos)
        {
            try
            {
                if (!AcessoAutorizado())
                {
                    return false;
                }

                using (var con = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var DocEnvSvrInt = con.NewService<IDocumentosEnvelopesService>();

                    for(int i = 0;i < documentos.Count;i++)
                    {
                        // Documents with no signer rows are skipped and do not block the
                        // cancellation.
                        var assinaturas = DocEnvSvrInt.ConsultarAssinaturas(documentos[i].Num_envd).ToArray();

                        if (assinaturas == null || assinaturas.Length == 0)
                        {
                            continue;
                        }

                        // A signer status other than 0 (Criado) or 1 (Entregue) counts as already
                        // acted on. Any such signer on any document blocks the whole cancellation
                        // before DocuSign is called.
                        if (assinaturas.Where(x => x.Status_enva != 0 && x.Status_enva != 1).ToArray().Length > 0)
                        {
                            OnExecutando(false, "Não foi possível realizar o processo de cancelamento. Porque um dos documentos do envelope já foi assinado. ");
                            return false;
                        }
                    }

                    // ParametroExterno_envd holds the DocuSign envelope id for the document. It
                    // becomes the last path segment of the PUT route.
                    var ParametroExterno_envd = documentos[0].ParametroExterno_envd;
                    var parametro = CreateApiMetodoCancelarEnvelope(ParametroExterno_envd);
                    var env = new VoidingProcessEnvelope()
                    {
                        status = "voided",
                        voidedReason = "Documento cancelado"
                    };
                    var resquisicao = new ApiRequest();
                    resquisicao.AddValorDefault(env);
                    this.SetEnderecoBase(null);

                    var resposta = ExecutarRequest(parametro, resquisicao);

                    if (!resposta.ExecucaoSucesso)
                    {
                        var retError = this.JsonDeserializar<RespostaError>(resposta.Resposta);
                        // Only the first entry of the returned errors list is shown to the user.
                        OnExecutando(false, "Não foi possível realizar o cancelamento de documentos. O servidor da DocuSign retornou a seguinte mensagem:\n" + string.Join(",  ", retError.errors[0]));
                        return false;
                    }
                    else if (resposta.ExecucaoSucesso)
                    {
                        OnExecutando(true, "O documento foi cancelado.");
                        return true;
                    }
                }
            }
            catch (Exception ex)
            {
                OnExecutando(false, "Não foi possível cancelar alguns dos documentos. A DocuSign retornou o seguinte erro:\n" + ex.Message);
                return false;
            }

            return true;
        }

        /// <summary>
        /// Lists the documents of envelope numeroExterno, then downloads each one as PDF into the
        /// user's Personal folder and opens it with the default program. It stops at the first
        /// failed download, so files saved before that point remain.
        /// </summary>
        public bool BaixandoDocumentos(string numeroExterno)
        {
            try
            {
                if (!AcessoAutorizado())
                {
                    return false;
                }

                var envelopeId = numeroExterno;
                var parametro = CreateApiMetodoListarDocumentos(envelopeId);
                SetEnderecoBase(null);
                var resposta = ExecutarRequest(parametro);
                if (resposta.ExecucaoSucesso)
                {
                    var respostaRetorno = resposta.DeserializarResposta<EnvelopeDocumentsResult>();
                    // Downloads run one after another, one request per document. A file with the
                    // same name is overwritten.
                    foreach (var item in respostaRetorno.EnvelopeDocuments)
                    {
                        var parametro2 = CreateApiMetodoBaixarDocumentos(envelopeId, item.DocumentId);
                        SetEnderecoBase(null);
                        var resposta2 = ExecutarRequest(parametro2);

                        if (resposta2.ExecucaoSucesso)
                        {
                            // Path.GetFileName keeps only the last segment of the document name.
                            // For example, "a/b" becomes "b.pdf" in the Personal folder.
                            string caminho = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), Path.GetFileName(item.Name + ".pdf"));
                            File.WriteAllBytes(caminho, resposta2.RespostaBytes);
                            System.Diagnostics.Process.Start(caminho);
                        }
                        else
                        {
                            var retError = this.JsonDeserializar<RespostaError>(resposta2.Resposta);
                            OnExecutando(false, "Não foi possível baixar os documentos. O servidor da DocuSign retornou a seguinte mensagem:\n" + string.Join(",  ", retError.errors[0]));
                            return false;
                        }
                    }

                    return true;
                }
                else
                {
                    var retError = this.JsonDeserializar<RespostaError>(resposta.Resposta);
                    OnExecutando(false, "Não foi possível baixar os documentos. O servidor da DocuSign retornou a seguinte mensagem:\n" + string.Join(",  ", retError.errors[0]));
                    return false;
                }
            }
            catch (Exception ex)
            {
                OnExecutando(false, "Não foi possível baixar os documentos. A DocuSign retornou o seguinte erro:\n" + ex.Message);
                return false;
            }
        }

        /// <summary>
        /// On first use, loads the latest DocuSign integration and its configuration rows into
        /// acessoDocuSign. On later calls it only renews the token once it has expired. Missing
        /// configuration or any exception is reported through Executando and returns false, which
        /// every remote operation checks first.
        /// </summary>
        private bool AcessoAutorizado()
        {
            bool result = true;
            try
            {
                if (acessoDocuSign == null)
                {
                    using (var con = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        var integracaoSer = con.NewService<IDocumentosDigitaisService>();
                        var integracoesDocsDto = integracaoSer.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().DocuSign);

                        if(integracoesDocsDto == null)
                        {
                            OnExecutando(false, "Nenhuma integração DocuSign configurada.");
                            return false;
                        }
                        
                        // The null-conditional operator handles a service that returns no
                        // collection, and the following check also treats an empty list as missing
                        // configuration.
                        List<IIntegracaoConfig> configuracaoDocuSign = integracaoSer.ConsultarConfiguracao(integracoesDocsDto.Num_int)?.ToList();
                        if (configuracaoDocuSign == null || !configuracaoDocuSign.Any())
                        {
                            OnExecutando(false, "Configurações de acesso ao DocuSign não encontradas.");
                            return false;
                        }

                        acessoDocuSign = ConfiguracaoAcesso.CriarInstancia(configuracaoDocuSign);
                    }
                }
                else if (acessoDocuSign.Expirou())
                {
                    acessoDocuSign.ObterTokeAcesso();
                }
            }
            catch (Exception ex)
            {
                OnExecutando(false, "Erro ao verificar acesso DocuSign: " + ex.Message);
                result = false;
            }
            return result;
        }

        /// <summary>
        /// Does nothing when there are no subscribers, so messages are silently lost if Executando
        /// has no handler.
        /// </summary>
        private void OnExecutando(bool sucesso, string mensagem = "")
        {
            Executando?.Invoke(this, new DocumentosDigitaisEventArgs(sucesso, mensagem));
        }

        /// <summary>
        /// Each query below opens its own unit of work, runs one service call and disposes the
        /// connection, with no transaction.
        /// </summary>
        public Talledex.UAU.Dal.Interfaces.Entity.IEnvelopes ConsultarEnvelopesPorCodigo(int Num_int, string EnvelopeId)
        {
            using (var con = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var DocEnvSvrInt = con.NewService<IDocumentosEnvelopesService>();
                return DocEnvSvrInt.ConsultarEnvelopePorNumeroExterno(Num_int, EnvelopeId);
            }
        }

        /// <summary>
        /// Returns the sent signatures for the DocuSign integration. NumEnvd_enva is passed through
        /// unchanged, including null.
        /// </summary>
        public DataTable ConsultaDeAssinaturasDocusign(int? NumEnvd_enva)
        {
            using (var con = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var SvrIntEnv = con.NewService<IDocumentosEnvelopesService>();

                DataTable result = SvrIntEnv.ConsultarAssinaturasEnviadas(IntegracaoTipos.GetNome_int().DocuSign, NumEnvd_enva);

                return result;
            }
        }

        public DataTable ConsultaDeDocumentosDocusign(int? NumEnvd_enva)
        {
            using (var con = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var SvrIntEnv = con.NewService<IDocumentosEnvelopesService>();

                DataTable result = SvrIntEnv.ConsultarDocumentosEnviados(IntegracaoTipos.GetNome_int().DocuSign, NumEnvd_enva);

                return result;
            }
        }

        /// <summary>
        /// Lets callers get empty document rows from the data service to fill in before calling
        /// CriarEnvelope or CancelandoDocumentos.
        /// </summary>
        public IEnvelopesDocsDto CreateNewEnvelopesDocsDto()
        {
            using (var con = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var SvrIntEnv = con.NewService<IDocumentosEnvelopesService>();

                var dto = SvrIntEnv.CreateNewEnvelopesDocsDto();

                return dto;
            }
        }

        /// <summary>
        /// Creates an empty signer row from the data service for the pessoas list of CriarEnvelope.
        /// </summary>
        public IEnvelopesAssinaturas CreateNewEnvelopesAssinaturas()
        {
            using (var con = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var SvrIntEnv = con.NewService<IDocumentosEnvelopesService>();

                var dto = SvrIntEnv.CreateNewEnvelopesAssinaturas();

                return dto;
            }
        }

        public string NomeIntegracao          { get { return IntegracaoTipos.GetNome_int().DocuSign;       } }

        /// <summary>
        /// Each member links a DocuSign status string (first attribute argument) to a display
        /// description. The numeric value is what gets stored as Status_env and Status_enva, so
        /// renumbering would misread saved rows and change the 0 and 1 check in
        /// CancelandoDocumentos.
        /// </summary>
        public enum StatusEnvelopes
        {
            [EnumValue("sent", "0 - Criado")]
            Criado     = 0,
            [EnumValue("delivered", "1 - Entregue")]
            Entregue   = 1,
            [EnumValue("completed", "2 - Concluído")]
            Concluido  = 2,
            [EnumValue("declined", "3 - Recusado")]
            Recusado   = 3,
            [EnumValue("voided", "4 - Cancelado")]
            Cancelado  = 4
        }
    }
}
