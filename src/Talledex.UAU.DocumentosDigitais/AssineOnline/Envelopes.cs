/*
 * Drives document signing through the Assine Online service and keeps the local envelope records
 * in step with it. CriarEnvelope uploads each file, posts a signing template, keeps the service's
 * reply in RespostaEnvelope and saves the envelope with status Criado.
 * CriarEnvelopeUrlRedirecionamento builds the browser link from that reply, so it only works after
 * a successful CriarEnvelope on the same instance. CriarEnvelopeAtualizar then fetches the
 * template and stores its JSON. ConcluirEvenlopeEnvio turns that stored template into a workflow
 * and saves the workflow id as the new external number, which is the id that cancelling and
 * downloading use. The access configuration and its token are shared by every route builder, and
 * progress and failures are reported through the Executando event, with the public methods
 * returning false instead of throwing.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Repositorios;
using Newtonsoft.Json;
using Dradevio.Utils.Classes;

namespace Talledex.UAU.DocumentosDigitais.AssineOnline
{
    public class Envelopes : ApiBase, Interfaces.AssineOnline.IEnvelopes
    {
        public Envelopes()
            : base("")
        {
            // Starting with no access configuration makes the first AcessoAutorizado call build
            // one and fetch a token.
            _acessoAssineOnLine = null;
        }

        #region propriedades

        /// <summary>
        /// Holds the integration settings, the UAU API address and user, and the authorization
        /// token; every route builder reads the token from here, so routes must be built after
        /// AcessoAutorizado.
        /// </summary>
        private ConfiguracaoAcesso _acessoAssineOnLine { get; set; }

        #region Retorno Evento

        /// <summary>
        /// Carries both progress messages (success flag true) and failure messages (flag false);
        /// failures are reported only here, because the public methods return false instead of
        /// throwing.
        /// </summary>
        public event DocumentosDigitaisEventHandler Executando;

        #endregion

        #region override

        /// <summary>
        /// Exposes the supported extensions for callers to filter files; nothing in this class
        /// checks uploads against this list.
        /// </summary>
        public string[] GetFiltroDocumentosSuportados => Constantes.VALUES_ExtensaoDocumentosSuportados;

        #endregion

        #region override

        /// <summary>
        /// Exposes the size limit to callers; no method here compares file sizes with it.
        /// </summary>
        public long MaxFileSize => Constantes.VALUES_MaxFileSize;

        #endregion

        /// <summary>
        /// Reply from the template POST made in CriarEnvelope; CriarEnvelopeUrlRedirecionamento
        /// reads its id and token, so it stays set between the two calls.
        /// </summary>
        private RespostaPayload RespostaEnvelope { get; set; }

        #endregion

        #region CriarEnvelope
        /// <summary>
        /// Runs the steps in a fixed order and stops at the first one that fails: authorize, check
        /// the UAU API, upload the files, create the template, then persist. Uploading must come
        /// first because it writes each file's service id into the DTOs, and the template refers to
        /// those ids.
        /// </summary>
        public bool CriarEnvelope(List<IEnvelopesDocsDto> documentos, List<IEnvelopesAssinaturas> pessoas, string descricao)
        {
            // Cleared first so that a failed call leaves no earlier template behind for
            // CriarEnvelopeUrlRedirecionamento to redirect to.
            RespostaEnvelope = null;
            //Verificação se a conta de acesso e autorizado
            if (!AcessoAutorizado())
            {
                return false;
            }

            //Buscar no UAU APi a url do servidor do cliente para depois gerar a url da URI de redirecionamento. 
            if (!BuscarUrlUauApi())
            {
                return false;
            }
            //Criar Envelope na AssineOnline

            //Obter a fonte de documento para enviar para a AssineOnLine
            if (!EnviandoDocumentos(documentos))
            {
                return false;
            }

            // At this point every DTO holds the id returned by the upload; if the template cannot
            // be created, the files stay uploaded but nothing is written to the database.
            RespostaEnvelope = CriarTemplateComDocumentos(documentos, pessoas, descricao);
            if (RespostaEnvelope == null)
            {
                return false;
            }
            IEnvelopes envelope = null;
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The template id becomes the envelope's external number, and this is the key that
                // CriarEnvelopeAtualizar and ConcluirEvenlopeEnvio later look up; the Criado
                // member is stored as its numeric value 0.
                envelope = unit.NewService<IDocumentosEnvelopesService>().EnvelopesCreateNew(this._acessoAssineOnLine.ConfiguracaoAssineOnLine.Num_int, descricao, RespostaEnvelope.id.ToString(), (byte)StatusEnvelopes.Criado);
            }

            // Saves the documents, now holding their upload ids and 1-based order, and the signers
            // against the new envelope, tagged with the same integration name that NomeIntegracao
            // returns.
            EnvelopesRepository.GravarEnvelopeAssinaturaDocumentos(IntegracaoTipos.GetNome_int().AssineOnLine, envelope, ConverterDocumentos(documentos),pessoas.ToArray());
            return true;
        }

        #endregion //CriarEnvelope
        #region CriarEnvelopeUrlRedirecionamento

        /// <summary>
        /// Returns Sucesso false and raises a failure message when no template is held from
        /// CriarEnvelope; otherwise fills the template id and the redirect link.
        /// </summary>
        public TemplateRetorno CriarEnvelopeUrlRedirecionamento()
        {
            TemplateRetorno ret = new TemplateRetorno();
            ret.Sucesso = false;
            if (RespostaEnvelope == null)
            {
                OnExecutando(false, "Não foi criado um envelope para assinatura de documentos. Não é possível redirecionar o Template.");
                return ret;
            }

            var templateID = $"{Constantes.KEY_redirect_ID}{RespostaEnvelope.id}";
            var templateToken = Constantes.KEY_redirect_TOKEN + RespostaEnvelope.token;
            var callback = Constantes.KEY_redirect_CALLBACK + _acessoAssineOnLine.UauApiUrl.UriCombine(Constantes.URL_UAUApi_CallBackTemplate);

            ret.IDTemplate = RespostaEnvelope.id.ToString();
            // The link is plain concatenation in this order: site plus redirect path, then the id
            // key and template id, the token key and token, and finally the callback key with the
            // UAU API address combined with the callback path.
            ret.UrlRedirecionamento = Constantes.SiteAssineOnline.UriCombine(Constantes.URL_Redirecionamento) + templateID + templateToken + callback;
            ret.Sucesso = true;
            return ret;
        }

        #endregion //CriarEnvelopeUrlRedirecionamento

        #region ConcluirEvenlope
        /// <summary>
        /// Works only on an envelope whose stored external parameters hold a template JSON written
        /// by CriarEnvelopeAtualizar. On success the envelope's external number becomes the
        /// workflow id, so later lookups by the old template id no longer find it.
        /// </summary>
        public bool ConcluirEvenlopeEnvio(string idWorkFlow)
        {
            if (!AcessoAutorizado(true))
            {
                return false;
            }

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IDocumentosEnvelopesService>();
                //verificar se o envelope existe.
                var envelope = service.ConsultarEnvelopePorNumeroExterno(this._acessoAssineOnLine.ConfiguracaoAssineOnLine.Num_int, idWorkFlow);
                if (envelope == null)
                {
                    OnExecutando(false, "Não existe nenhum envelope com o ID = "+idWorkFlow+". Verifique na Assine Online ou entre em contato com o suporte.");
                    return false;
                }

                // Status 0 is what CriarEnvelopeAtualizar writes when the template came back with
                // a 2xx status; any other value, such as 4 for a failed template or 1 for a
                // workflow already created, stops the call here.
                if (envelope.Status_env != 0)
                {
                    OnExecutando(false, "O processo de configuração do(s) documento(s) e assinante(s) não foram finalizados no painel da Assine Online.\nÉ necessário finalizar a configuração para enviar o(s) documento(s) para o(s) destinatário(s).");
                    return false;
                }

                WorkFlowTemplate template = null;
                try
                {
                    // Both a null result and an exception from reading the stored JSON end the
                    // call with false; only the message differs.
                    template = base.JsonDeserializar<WorkFlowTemplate>(envelope.ParametrosExterno_env);
                    if (template == null)
                    {
                        OnExecutando(false, "Aconteceu uma falha no retorno da Assine Online e não é possível concluír esse envelope."); return false;
                    }
                }
                catch
                {
                    OnExecutando(false, "Não foi possível ler o retorno do template da Assine Online e não é possível concluír esse envelope.\nÉ necessário finalizar a criação do documento no site!."); return false;
                }

                //redefini endereço base.
                base.SetEnderecoBase();
                // Unlike CriarEnvelope, the request body here is built from the stored template
                // rather than from the local DTOs.
                ApiMethodRoute route = CreateApiMetodoCriarWorkFlow();
                var requestParametros = ConverterTemplateParaFluxo(template);
                ApiResponse retorno = null;
                try
                {
                    
                    retorno = base.ExecutarRequest(route, requestParametros);

                    // Either a 201 Created or a call reported as successful counts as success; the
                    // database transaction begins only here, so a failed request leaves the
                    // envelope unchanged.
                    if (retorno.StatusCode == System.Net.HttpStatusCode.Created || retorno.ExecucaoSucesso)
                    {
                        uow.Begin();
                        WorkFlowCreate value = retorno.DeserializarResposta<WorkFlowCreate>();
                        // The template id is replaced by the workflow id, the raw workflow reply
                        // replaces the template JSON, and status 1 marks the envelope as
                        // delivered.
                        envelope.NumExterno_env = value.id.ToString();
                        envelope.ParametrosExterno_env = retorno.Resposta;
                        envelope.Status_env = 1;
                        service.AlterarEnvelope(envelope);
                        uow.Commit();
                        return true;
                    }
                    else
                    {
                        // Only a 400 reply is read as a structured error with status and detail;
                        // every other failure falls through to the next message, which shows the
                        // raw reply.
                        if (retorno.StatusCode == System.Net.HttpStatusCode.BadRequest)
                        {
                            var responseErro = retorno.DeserializarResposta<RespostaError>();
                            OnExecutando(false, "Não foi possível criar o workflow de assinatura." + "O servidor da Assine OnLine retornou a seguinte mensagem:\n" +
                                                $"Codigo: {responseErro.status} - Menssagem: {responseErro.detail}");
                            return false;
                        }
                        
                    }

                    OnExecutando(false, "Não foi possível criar o workflow de assinatura." + "O servidor da Assine OnLine retornou a seguinte mensagem:\n" + retorno.Resposta);
                    return false;
                }
                catch (Exception e)
                {
                    // The raw reply is added only when the request returned before the exception
                    // was thrown, for example when reading the created workflow fails.
                    string erro = "Não foi possível criar o workflow de assinatura." + "O servidor da Assine OnLine retornou a seguinte mensagem:\n" + e.Message;
                    if (retorno != null)
                    {
                        erro += "\n" + retorno.Resposta;
                    }

                    OnExecutando(false, erro);
                    return false;
                }
            }
        }
        #endregion //ConcluirEvenlope
        #region CriarEnvelopeAtualizar

        /// <summary>
        /// Refreshes a local envelope from the template held by Assine Online. It returns false
        /// without any message when no envelope matches idWorkFlow, and with the message from
        /// ConsultarWorkflowTemplate when the fetch fails.
        /// </summary>
        public bool CriarEnvelopeAtualizar(string idWorkFlow)
        {
            if (!AcessoAutorizado(true))
            {
                return false;
            }

            if (!BuscarUrlUauApi())
            {
                return false;
            }

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IDocumentosEnvelopesService>();
                //verificar se o envelope existe.
                var envelope = service.ConsultarEnvelopePorNumeroExterno(this._acessoAssineOnLine.ConfiguracaoAssineOnLine.Num_int, idWorkFlow);
                if (envelope == null)
                {
                    return false;
                }

                // The change date and user are set on the entity now but saved only if the
                // template fetch and parse succeed further down.
                envelope.DataAlt_env = DateTime.Now;
                envelope.UsrAlt_env = _acessoAssineOnLine.UauApiUsuario;
                //Consultar o Envelope
                string retornoJson = ConsultarWorkflowTemplate(idWorkFlow);
                if (string.IsNullOrEmpty(retornoJson))
                {
                    return false;
                }

                WorkFlowTemplate retornoEnv = base.JsonDeserializar<WorkFlowTemplate>(retornoJson);
                if (retornoEnv == null)
                {
                    return false;
                }

                // Worked cases: a template status of 200 or 209 sets the envelope to 0 and stores
                // the JSON for ConcluirEvenlopeEnvio; a status of 210 or 400 sets it to 4 and
                // keeps the previous parameters.
                if (retornoEnv.status >= 200 && retornoEnv.status < 210)
                {
                    envelope.Status_env = 0;
                    envelope.ParametrosExterno_env = retornoJson;
                }
                else
                {
                    envelope.Status_env = 4;
                }
                uow.Begin();
                service.AlterarEnvelope(envelope);
                uow.Commit();
            }

            return true;
        }

        #endregion //CriarEnvelopeAtualizar

        #region ConsultarWorkflowTemplate

        /// <summary>
        /// Returns the raw JSON of the template with the given id, or null after raising a failure
        /// message; callers treat null or empty as failure.
        /// </summary>
        private string ConsultarWorkflowTemplate(string id)
        {
            ApiMethodRoute route = CreateApiMetodoWorkFlowTemplate(id);
            //redefini endereço base.
            base.SetEnderecoBase();
            OnExecutando(true, "Buscando o workflow criado para envio dos documentos");
            ApiResponse retorno = null;
            try
            {
                retorno = base.ExecutarRequest(route);

                if (retorno.ExecucaoSucesso || retorno.StatusCode == System.Net.HttpStatusCode.Created)
                {
                    return retorno.Resposta;
                }

                OnExecutando(false, "Não foi possível carregar o workflow de assinatura com o ID = " + id + "." + "O servidor da Assine OnLine retornou a seguinte mensagem:\n" + retorno.StatusMensagem);
                return null;
            }
            catch (Exception e)
            {
                string erro = "Não foi possível carregar o workflow de assinatura com o ID = " + id + "." + "O servidor da Assine OnLine retornou a seguinte mensagem:\n" + e.Message;
                if (retorno != null)
                {
                    erro += "\n" + retorno.Resposta;
                }

                OnExecutando(false, erro);
                return null;
            }
        }

        #endregion //ConsultarWorkflowTemplate

        #region EnviandoDocumentos

        /// <summary>
        /// Uploads the files one request at a time, in list order, and stops at the first failure.
        /// Files uploaded before that point keep their service id in the DTO, but the method still
        /// returns false.
        /// </summary>
        private bool EnviandoDocumentos(List<IEnvelopesDocsDto> documentos)
        {
            try
            {
                for (int i = 0; i < documentos.Count; i++)
                {
                    ApiMethodRoute route = CreateApiMetodoEnviarArquivos();
                    // Each upload gets a fresh route because the file parameter is added to the
                    // route itself.
                    route.ArquivosParameter.Add("file", documentos[i].DocumentoFullName_envd, Constantes.KEY_API_TypeFile);
                    ApiResponse retorno = base.ExecutarRequest(route);

                    if (retorno.ExecucaoSucesso)
                    {
                        var arq = retorno.DeserializarResposta<RespostaArquivos>();
                        //alterar o IdFile que vem do servidor para o arquivo.
                        documentos[i].ParametroExterno_envd = arq.id.ToString();
                        // Order is 1-based from the list position; for the 256th file, i + 1 is
                        // 256, which Convert.ToByte rejects with an OverflowException that the
                        // catch reports as a failed upload.
                        documentos[i].Ordem_envd = Convert.ToByte(i + 1);
                        OnExecutando(true, "Enviando o documento " + documentos[i].DocumentoFullName_envd + " para ser assinado.");
                    }
                    else
                    {
                        OnExecutando(false, "Não foi possível enviar o documento " + documentos[i].DocumentoFullName_envd + ". O servidor da Assine OnLine retornou a seguinte mensagem:\n" + retorno.StatusMensagem);
                        return false;
                    }
                }
            }
            catch (Exception e)
            {
                OnExecutando(false, "Não foi possível enviar alguns dos documentos. A Assine OnLine retornou o seguinte erro:\n" + e.Message);
                return false;
            }
            return true;
        }
        /// <summary>
        /// Rebuilds the template through CreateNewPayload, so the workflow gets a fresh name with
        /// the current timestamp appended, a new due date six months ahead, and the same fixed
        /// settings as a new template.
        /// </summary>
        private ApiRequest ConverterTemplateParaFluxo(WorkFlowTemplate value)
        {
            var t = CreateNewPayload(value.template.name, value.template.files);
            Template template = t.template;
            for (int i = 0; i < template.files.Length; i++)
            {
                // The embedded data that came back with each file is cleared before the template
                // is sent back to the service in the workflow request.
                template.files[i]._embedded = null;
            }
            ApiRequest _role = new ApiRequest();
            _role.AddValorDefault(template);
            return _role;
        }

        #endregion //EnviandoDocumentos

        #region CriarTemplateComDocumentos
        /// <summary>
        /// Returns the parsed template reply, or null after raising a failure message. The progress
        /// message is raised only after the request has already finished.
        /// </summary>
        private RespostaPayload CriarTemplateComDocumentos(List<IEnvelopesDocsDto> documentos, List<IEnvelopesAssinaturas> pessoas, string descricao)
        {
            try
            {
                List<File> files = CreateListFiles(documentos, pessoas);
                PayloadAssinatura data = CreateNewPayload(descricao, files.ToArray());
                ApiMethodRoute route = CreateApiMetodoEnviarTemplateAssinatura();
                ApiRequest _role = new ApiRequest();
                _role.AddValorDefault(data);
                base.SetEnderecoBase();
                ApiResponse retorno = base.ExecutarRequest(route, _role);
                OnExecutando(true, "Enviando o templante para executar a assinatura dos documentos");

                if (retorno.ExecucaoSucesso || retorno.StatusCode == System.Net.HttpStatusCode.Created)
                {
                    return retorno.DeserializarResposta<RespostaPayload>();
                }
                OnExecutando(false, "Não foi possível enviar os documentos para serem assinados." + " O servidor da Assine OnLine retornou a seguinte mensagem:\n" + retorno.StatusMensagem);
                return null;
            }
            catch (Exception e)
            {
                OnExecutando(false, "Não foi criar a estrutura para enviar para assinatura. A Assine OnLine retornou o seguinte erro:\n" + e.Message);
                return null;
            }
        }

        /// <summary>
        /// Every document gets its own new list holding one signing step per person, in the order
        /// of pessoas. For example, 2 documents and 3 people give 2 files with 3 steps each; an
        /// empty pessoas list gives files with no steps.
        /// </summary>
        private List<File> CreateListFiles(List<IEnvelopesDocsDto> documentos, List<IEnvelopesAssinaturas> pessoas)
        {
            List<File> ret = new List<File>();
            foreach (var arq in documentos)
            {
                File item = new File();
                // Needs the numeric id that EnviandoDocumentos stored; a value that is not a
                // number throws a FormatException, which CriarTemplateComDocumentos catches and
                // reports.
                item.idFile = Convert.ToInt32(arq.ParametroExterno_envd);
                item.name = arq.Nome_envd;
                item.specialFields = null;
                item.workflowSteps = CreateListSignature(pessoas).ToArray();
                ret.Add(item);
            }
            return ret;
        }
        /// <summary>
        /// Every step is an electronic signature with no fields, and the person's name and email
        /// are copied as they are.
        /// </summary>
        private List<Workflowstep> CreateListSignature(List<IEnvelopesAssinaturas> pessoas)
        {
            List<Workflowstep> ret = new List<Workflowstep>();
            foreach (var item in pessoas)
            {
                Workflowstep w = new Workflowstep();
                w.action = ActionSignature.Assinar;
                w.signatureType = TipoAssinaturaEnum.Eletronica;
                w.fields = new Field[0];
                w.user = new User();
                w.user.name = item.Nome_enva;
                w.user.email = item.Email_enva;
                ret.Add(w);
            }
            return ret;
        }
        /// <summary>
        /// Builds the template body with fixed settings: signers cannot be added, auto remind and
        /// auto initiate are on, priority is 0 and the SLA is 24. The name is the description
        /// followed by " - " and the current time in dd/MM/yyyy HH:mm.
        /// </summary>
        private PayloadAssinatura CreateNewPayload(string descricao, File[] arquivos)
        {
            PayloadAssinatura payload = new PayloadAssinatura()
            {
                type = 1,
                name = descricao + " - " + DateTime.Now.ToString("dd/MM/yyyy HH:mm")
            };
            payload.settings = new Settings();
            payload.settings.canAddSigners = false;

            payload.template = new Template();
            payload.template.autoRemind = 1;
            payload.template.autoInitiate = 1;
            // The due date is six months from now, written as yyyy-MM-dd HH:mm:ss.
            payload.template.dueDate = DateTime.Now.AddMonths(6).ToString("yyyy-MM-dd HH:mm:ss");
            payload.template.message = descricao;
            payload.template.priority = 0;
            payload.template.sla = 24;
            payload.template.files = arquivos;
            return payload;
        }

        #endregion //CriarTemplateComDocumentos

        #region BuscarUrlUauApi
        /// <summary>
        /// Busca url da UAU Api para ser concatenar na url de redirecionamento do Template
        /// </summary>
        /// <returns></returns>
        private bool BuscarUrlUauApi()
        {
            OnExecutando(true, "Buscando as configurações da UAU API.");
            // Only the active flag is checked here; the UAU API address itself is read later, when
            // CriarEnvelopeUrlRedirecionamento builds the callback.
            if (_acessoAssineOnLine.UauApiAtivo == false)
            {
                OnExecutando(false, "Não existe uma API UAU configurada para ser usada na empresa. É obrigatório ter uma API UAU para ser usado os serviços da Assine OnLine.");
                return false;
            }
            return true;
        }

        #endregion //BuscarUrlUauApi
        /// <summary>
        /// Turns each DTO into the document info that the repository stores, keeping the list
        /// order.
        /// </summary>
        private IEnvelopesDocs[] ConverterDocumentos(List<IEnvelopesDocsDto> origem)
        {
            return origem.Select(x => x.GetDocsInfo()).ToArray();

        }
        #region CancelandoDocumentos

        /// <summary>
        /// Refuses the whole cancellation when any document has a signature whose status is neither
        /// 0 nor 1. Otherwise it sends one PATCH for the envelope; no local record is changed here.
        /// </summary>
        public bool CancelandoDocumentos(List<IEnvelopesDocsDto> documentos, string numeroExterno)
        {
            try
            {
                if (!AcessoAutorizado(true))
                {
                    return false;
                }
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var service = uow.NewService<IDocumentosEnvelopesService>();
                    for (int i = 0; i < documentos.Count; i++)
                    {
                        //verificar se o documento ja foi assinado,se for o caso nao deixar cancelar
                        var assinaturas = service.ConsultarAssinaturas(documentos[i].Num_envd).ToArray();
                        if (assinaturas != null && assinaturas.Length != 0)
                        {
                            // Example: signature statuses {0, 1, 1} allow cancelling, while {0, 2}
                            // stop it, because 2 is outside the allowed pair.
                            if (assinaturas.Where(x => x.Status_enva != 0 && x.Status_enva != 1).ToArray().Length != 0)
                            {
                                OnExecutando(false, "Não foi possível realizar o processo de cancelamento. Porque um dos documentos do envelope já foi assinado. ");
                                return false;
                            }
                        }
                    }
                    
                    // The cancel is a PATCH to the workflow URL with a body Status of 2, and
                    // numeroExterno must be the workflow id saved by ConcluirEvenlopeEnvio.
                    ApiMethodRoute route = this.CreateApiMetodoCancelarEnvelope(numeroExterno);
                    base.SetEnderecoBase();
                    ApiResponse retorno = base.ExecutarRequest(route);
                    if (retorno.ExecucaoSucesso)
                    {
                        if (retorno.ExecucaoSucesso)
                        {
                            OnExecutando(true, "O documento foi cancelado.");
                        }
                    }
                    else
                    {
                        // A failed cancel is read as a structured error, and only its detail text
                        // is shown to the user.
                        var resposta = base.JsonDeserializar<RespostaError>(retorno.Resposta);
                        OnExecutando(false, "Não foi possível realizar o cancelamento de documentos. O servidor da AssineOnLine retornou a seguinte mensagem:\n" + string.Join(",  ",new string[] { resposta.detail}));
                        return false;
                    }
                }

            }
            catch (Exception e)
            {
                this.OnExecutando(false, "Não foi possível cancelar alguns dos documentos. A AssineOnLine retornou o seguinte erro:\n" + e.Message);
                return false;
            }
            return true;
        }

        #endregion //CancelandoDocumentos

        #region BaixandoDocumentos
        /// <summary>
        /// Fetches the workflow with numeroExterno and opens every document's download link with
        /// the system shell, one after another; it stops at the first link that is not a valid
        /// address.
        /// </summary>
        public bool BaixandoDocumentos(string numeroExterno)
        {
            try
            {
                if (!AcessoAutorizado(true))
                {
                    OnExecutando(false, "Não foi possivel Obter token, erro retornado pela assine online: " + _acessoAssineOnLine?.Erros?.detail +". Verifique em Utilitarios -> Configuração de integração -> Assinaturas Digitais.");
                    return false;
                }
                ApiMethodRoute route = this.CreateApiMetodoBaixarDocumentos(numeroExterno);
                base.SetEnderecoBase();
                ApiResponse retorno = base.ExecutarRequest(route);
                if (retorno.ExecucaoSucesso)
                {
                    var respArq = retorno.DeserializarResposta<RespostaArquivosDownload>();
                    foreach (var doc in respArq._embedded.documents)
                    {
                        // The signed file's link is preferred; the original file's link is used
                        // only when no signed file is embedded.
                        string href = doc._embedded.file == null
                            ? doc._embedded.originalFile._links.download.href
                            : doc._embedded.file._links.download.href;
                        Uri uriDownload;
                        // Only absolute http or https links pass, so a relative path or another
                        // scheme is refused before anything is launched.
                        if (!TryObterUriDownload(href, out uriDownload))
                        {
                            this.OnExecutando(false, "Não foi possível baixar o documento " + doc.name + ". O endereço de download retornado pela AssineOnLine não é válido.");
                            return false;
                        }
                        // UseShellExecute with the open verb hands the URL to the program
                        // registered for it, so the download happens outside this process.
                        ProcessStartInfo pro = new ProcessStartInfo(uriDownload.AbsoluteUri);
                        pro.UseShellExecute = true;
                        pro.Verb = "open";
                        this.OnExecutando(true, "Baixando o documento " + doc.name + ".");
                        Process.Start(pro);
                    }
                }
                else
                {
                    var resposta = base.JsonDeserializar<RespostaError>(retorno.Resposta);
                    // Only the exact English text "Entity was not found" is translated; any other
                    // detail is shown as returned.
                    resposta.detail = resposta.detail.Equals("Entity was not found") ? "A entidade não foi encontrada" : resposta.detail;
                    this.OnExecutando(false, "Não foi possível baixar os documentos. O servidor da AssineOnLine retornou a seguinte mensagem:\n" + string.Join(",  ", new string[] { resposta.detail}));
                    return false;
                }

            }
            catch (Exception e)
            {
                this.OnExecutando(false, "Não foi possível baixar os documentos. A AssineOnLine retornou o seguinte erro:\n" + e.Message);
                return false;
            }
            return true;
        }

        private static bool TryObterUriDownload(string href, out Uri uri)
        {
            return Uri.TryCreate(href, UriKind.Absolute, out uri)
                   && (uri.Scheme == Uri.UriSchemeHttps || uri.Scheme == Uri.UriSchemeHttp);
        }

        #endregion //BaixandoDocumentos

        #region métodos de construção de endpoint
        /// <summary>
        /// The upload route sends multipart content with a JSON Accept header and the current
        /// token; it has to be created after authorization so that the token is set.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoEnviarArquivos()
        {
            string endpoint = Constantes.UrlAssineOnline.UriCombine(Constantes.URL_Arquivos);
            ApiMethodRoute _route = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Multipart, endpoint);
            _route.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, _acessoAssineOnLine.TokenAutorizacao);
            _route.HeaderParameter.Add(Constantes.API_HEADER_Accept, "application/json");
            _route.TimeOut = -1;
            return _route;
        }

        private ApiMethodRoute CreateApiMetodoEnviarTemplateAssinatura()
        {
            string endpoint = Constantes.UrlAssineOnline.UriCombine(Constantes.URL_TemplateAssinatura);
            ApiMethodRoute _route = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, endpoint);
            _route.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, _acessoAssineOnLine.TokenAutorizacao);
            return _route;
        }

        private ApiMethodRoute CreateApiMetodoCriarWorkFlow()
        {
            string endpoint = Constantes.UrlAssineOnline.UriCombine(Constantes.URL_WorkFlowAssinatura);
            ApiMethodRoute _route = new ApiMethodRoute(TipoMetodo.POST, TipoContent.Json, endpoint);
            _route.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, _acessoAssineOnLine.TokenAutorizacao);
            return _route;
        }

        private ApiMethodRoute CreateApiMetodoWorkFlowTemplate(string id)
        {
            // Uses the same base path as the template POST, with the template id added as the last
            // segment and GET as the method.
            string endpoint = Constantes.UrlAssineOnline.UriCombine(Constantes.URL_TemplateAssinatura).UriCombine(id);
            ApiMethodRoute _route = new ApiMethodRoute(TipoMetodo.GET, TipoContent.Json, endpoint);
            _route.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, _acessoAssineOnLine.TokenAutorizacao);
            return _route;
        }
        /// <summary>
        /// Shares the workflow URL with the download route and differs only in the PATCH method and
        /// the Status body.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoCancelarEnvelope(string id)
        {
            string endpoint = Constantes.UrlAssineOnline.UriCombine(Constantes.URL_WorkFlowAssinatura + "/" + id);
            ApiMethodRoute _route = new ApiMethodRoute(TipoMetodo.PATCH, TipoContent.Json, endpoint);
            _route.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, _acessoAssineOnLine.TokenAutorizacao);
            _route.HeaderParameter.Add(Constantes.API_HEADER_Accept, "application/json");
            _route.HeaderParameter.Add(Constantes.API_HEADER_ContentType, "application/json");
            _route.BodyParameter.Add("Status", 2);
            return _route;
        }

        private ApiMethodRoute CreateApiMetodoBaixarDocumentos(string id)
        {
            string endpoint = Constantes.UrlAssineOnline.UriCombine(Constantes.URL_WorkFlowAssinatura + "/" + id);
            ApiMethodRoute _route = new ApiMethodRoute(TipoMetodo.GET, TipoContent.Json, endpoint);
            _route.HeaderParameter.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, _acessoAssineOnLine.TokenAutorizacao);
            _route.HeaderParameter.Add(Constantes.API_HEADER_Accept, "application/json");
            return _route;
        }

        /// <summary>
        /// With force, or on the first call, a new configuration is created and a token fetched;
        /// otherwise the token is fetched again only once it has expired. The result is the
        /// configuration's validity flag, and any exception is reported through Executando and
        /// returns false.
        /// </summary>
        private bool AcessoAutorizado(bool force = false)
        {
            try
            {
                //verificar se o token esta expirado.
                if (this._acessoAssineOnLine == null || force)
                {
                    this._acessoAssineOnLine = ConfiguracaoAcesso.CriarInstancia();
                    this._acessoAssineOnLine.ObterTokeAcesso();
                }
                else
                {
                    if (this._acessoAssineOnLine.Expirou())
                    {
                        _acessoAssineOnLine.ObterTokeAcesso();
                    }
                }

                return this._acessoAssineOnLine.ConfiguracaoValida;
            }
            catch (Exception e)
            {
                OnExecutando(false, e.Message);
                return false;
            }
        }

        #endregion //métodos de construção de endpoint

        #region Status
        /// <summary>
        /// Status helpers delegate to the extension methods that read the EnumValue attributes on
        /// StatusEnvelopes.
        /// </summary>
        public string GetDescricaoStatusAssineOnline(StatusEnvelopes status)
        {
            return status.GetDescricaoStatus();
        }



        public string GetValorStatusAssineOnline(StatusEnvelopes status)
        {
            return status.GetValorStatus();
        }

        public int GetValorStatus(string status)
        {
            return status.GetValorStatusString<StatusEnvelopes>();
        }

        public string GetDescricaoStatus(string status)
        {
            return status.GetDescricaoStatusString<StatusEnvelopes>();
        }

        /// <summary>
        /// The numbers stored in Status_env are the member values, and this class writes them
        /// directly as 0, 1 and 4. The first attribute argument is a separate code; for Cancelado
        /// it is "2", the same value the cancel route sends as Status.
        /// </summary>
        public enum StatusEnvelopes
        {
            [EnumValue("0", "0 - Criado")]
            Criado = 0,
            [EnumValue("1", "1 - Entregue")]
            Entregue = 1,
            [EnumValue("6", "2- Concluído")]
            Concluido = 2,
            [EnumValue("5", "3 - Recusado")]
            Recusado = 3,
            [EnumValue("2", "4 - Cancelado")]
            Cancelado = 4
        }
        #endregion //Status

        #region evento executando

        /// <summary>
        /// Does nothing when no handler is attached to Executando.
        /// </summary>
        private void OnExecutando(bool sucesso, string mensagem = "")
        {
            Executando?.Invoke(this, new DocumentosDigitaisEventArgs(sucesso, mensagem));
        }

        #endregion

        #region ConsultarEnvelopesPorNumExterno

        /// <summary>
        /// Uses the most recently registered Assine Online integration instead of the access
        /// configuration, and returns null when there is no integration or no matching envelope.
        /// </summary>
        public IEnvelopes ConsultarEnvelopesPorNumExterno(string numExterno)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                //consultar a integração do assine online.
                var configAssineOnline = uow.NewService<IDocumentosDigitaisService>().ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().AssineOnLine);
                if (configAssineOnline != null)
                {
                    var env = uow.NewService<IDocumentosEnvelopesService>().ConsultarEnvelopePorNumeroExterno(configAssineOnline.Num_int, numExterno);
                    return env;
                }

                return null;
            }
        }

        #endregion //ConsultarEnvelopesPorNumExterno
     
        #region AtualizarStatusEnvelope

        /// <summary>
        /// Saves whatever state the caller has already set on the envelope, inside its own
        /// transaction.
        /// </summary>
        public void AtualizarStatusEnvelope(IEnvelopes envelope)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = uow.NewService<IDocumentosEnvelopesService>();
                uow.Begin();
                service.AlterarEnvelope(envelope);
                uow.Commit();
            }
        }

        #endregion //AtualizarStatusEnvelope
      
        #region CreateNew

        /// <summary>
        /// The DTO is created through the service inside a unit of work that is disposed once the
        /// method returns.
        /// </summary>
        public IEnvelopesDocsDto CreateNewEnvelopesDocsDto()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IDocumentosEnvelopesService>();
                return serv.CreateNewEnvelopesDocsDto();
            }
        }

        public IEnvelopesAssinaturas CreateNewEnvelopesAssinaturas()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var serv = uow.NewService<IDocumentosEnvelopesService>();
                return serv.CreateNewEnvelopesAssinaturas();
            }
        }

        #endregion //CreateNew

        /// <summary>
        /// This is the same integration name under which CriarEnvelope records envelopes and
        /// ConsultarEnvelopesPorNumExterno looks them up.
        /// </summary>
        public string NomeIntegracao
        {
            get
            {
                return IntegracaoTipos.GetNome_int().AssineOnLine;
            }
        }
    }
}
