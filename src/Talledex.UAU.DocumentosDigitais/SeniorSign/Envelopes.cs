/*
 * Manages signature envelopes on a remote signing platform and keeps matching envelope, document
 * and signer rows in the local database. Each public remote operation (download, cancel, sync,
 * create, conclude, status, signing or viewing links) first calls LoginRealizado, which renews the
 * shared access token only when it has expired. It then builds a route with a CreateApiMetodo
 * helper, adds a body from a CreateApiParametros helper where needed, and sends both through the
 * inherited ExecutarRequest. Creating an envelope uploads every document, collects their version
 * ids, posts a draft, saves it locally, sends it to the signers and can link it to a business
 * process. Failures are mostly reported through the Executando event with a false flag, while the
 * method returns false, null or an empty string.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Linq;
using System.Reflection;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Repositorios;
using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos;
using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums;
using Talledex.UAU.Injector.Clientes;
using System.IO;
using System.Threading;
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.DocumentosDigitais.Proxy;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Newtonsoft.Json;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Newtonsoft.Json.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign
{
    /// <summary>
    /// One instance owns one access object and one configuration object, both created in the
    /// constructor. Every route builder copies the current formatted token from Acesso into its
    /// authorization header when the route is built, so LoginRealizado has to run before any route
    /// is created or an expired token would be sent.
    /// </summary>
    public class Envelopes : ApiBase, Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign.IEnvelopes
    {
        /// <summary>
        /// Backing field for DocumentoAnexo; it stays null until the property is first read.
        /// </summary>
        private IDocumentoAnexo valueDocumentoAnexo;

        /// <summary>
        /// Created through the service factory on first read and then reused for the life of this
        /// instance. GerarComentarioAnexoURL is its only reader.
        /// </summary>
        private IDocumentoAnexo DocumentoAnexo
        {
            get
            {
                if (valueDocumentoAnexo == null)
                {
                    valueDocumentoAnexo = FabricaServicos.CriarInstanciaObjeto<IDocumentoAnexo>();
                }

                return valueDocumentoAnexo;
            }
        }

        #region Props

        /// <summary>
        /// Nome da integração
        /// </summary>
        public string NomeIntegracao => Constantes.TAG_NomeSeniorXSign;

        /// <summary>
        /// Evento de status das ações e processos
        /// </summary>
        public event DocumentosDigitaisEventHandler Executando;

        /// <summary>
        /// Interface dos serviços de Configuração
        /// </summary>
        private Configuracao Configuracao { get; set; }

        /// <summary>
        /// Interface dos serviços de Autenticação
        /// </summary>
        private ConfiguracaoAcesso Acesso { get; set; }

        #endregion Props

        /// <summary>
        /// Returns the shared constant array itself, so any change a caller makes to its elements
        /// is seen by every other reader.
        /// </summary>
        public string[] GetFiltroDocumentosSuportados
        {
            get { return Constantes.VALUES_ExtensaoDocumentosSuportados; }
        }

        /// <summary>
        /// Only exposes the constant; no method in this class compares a document's size against
        /// it.
        /// </summary>
        public long MaxFileSize
        {
            get { return Constantes.VALUES_MaxFileSize; }
        }

        /// <summary>
        /// Construtor da clase Documentos da Senior Sign
        /// </summary>
        public Envelopes()
            : base("")
        {
            // This object keeps the token that LoginRealizado checks and renews, and that every
            // authorized route reads.
            Acesso = ConfiguracaoAcesso.CriarInstancia();

            // Settings such as username, password and connectors are read through this object, and
            // each operation queries them again instead of caching them here.
            Configuracao = new Configuracao();
        }

        #region Métodos

        #region Documento

        /// <summary>
        /// Realiza o Download do arquivo pendente pelo Servidor
        /// </summary>
        /// <param name="numeroExternoDoc"></param>
        /// <param name="caminhoArquivo"></param>
        /// <returns></returns>
        public bool BaixandoDocumento(string numeroExternoDoc, string caminhoArquivo)
        {
            // A false return from LoginRealizado leaves this method without raising its own event;
            // everything else that fails ends in the catch below.
            try
            {
                //faz login na seniorX Sign caso não tenha realizado.
                if (!LoginRealizado())
                {
                    return false;
                }

                // Downloading takes two requests: the first asks the platform for a download URL
                // for the document id, and the second fetches the file bytes from that URL.
                var metodoApiGerarUrl = CreateApiMetodoGerarUrlDownloadDoc(numeroExternoDoc);
                var respostaUrlDownload = ExecutarRequest(metodoApiGerarUrl);

                if (respostaUrlDownload.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    //deserializa o conteudo para obter o DownloadUrl
                    var objDownloadUrl = respostaUrlDownload.DeserializarResposta<DocumentDownloadUrlInfo>();

                    //cria o método de requisição para o DownloadUrl
                    var metodoApiDownload = CreateApiMetodoBaixarDocumentos(objDownloadUrl.DownloadUrl);
                    // The same response variable is reused for the second request, so the error
                    // message below shows the download response, not the URL response.
                    respostaUrlDownload = ExecutarRequest(metodoApiDownload);

                    if (respostaUrlDownload.StatusCode == System.Net.HttpStatusCode.OK)
                    {
                        // File.WriteAllBytes creates the file or overwrites an existing one at
                        // caminhoArquivo with the downloaded bytes.
                        File.WriteAllBytes(caminhoArquivo, respostaUrlDownload.RespostaBytes);
                        // Opens the saved file through Process.Start; if that throws, the catch
                        // reports failure and returns false even though the file has already been
                        // written.
                        Process.Start(caminhoArquivo);

                        OnExecutando(true, "Download efetuado com Sucesso.");
                    }
                    else
                    {
                        throw new Exception("Não foi possível realizar o download do documento.\n"
                                            + "Resultado não esperado: " + respostaUrlDownload.Resposta);
                    }
                }
                else
                {
                    throw new Exception("Não foi possível encontrar o documento.\n"
                                        + "Resultado não esperado: " + respostaUrlDownload.Resposta);
                }
            }
            catch (Exception ex)
            {
                // Every failure here, including the two exceptions thrown above and any file or
                // process error, becomes a false event with the exception message, followed by a
                // false return.
                OnExecutando(false, "Não foi possível concluir o processo. "
                                    + "A SeniorX Sign retornou o seguinte erro:" + "\n" + ex.Message);
                return false;
            }

            // Reached only after the file was written, opened and the success event raised.
            return true;
        }

        #endregion

        #region Envelope

        /// <summary>
        /// Cancelando o envelope, altera para encerrado na SeniorX e atualiza o status
        /// do registro de envelope na tabela EnvelopesIntTel
        /// </summary>
        /// <param name="numeroExterno"></param>
        /// <param name="motivo"></param>
        /// <returns></returns>
        public bool CancelandoEnvelope(string numeroExterno, string motivo = "")
        {
            // Both the remote cancellation and the local status change happen inside this try, so
            // an exception thrown by AlterarStautsCanceladoEnvelopeUAU is also reported through
            // the event.
            try
            {
                //faz login na seniorX Sign caso não tenha realizado.
                if (!LoginRealizado())
                {
                    return false;
                }

                // The current remote status is read first because cancellation is refused once
                // anything has progressed.
                var metodoApiStatus = CreateApiMetodoStatusEnvelope(numeroExterno);
                var respostaStatus = ExecutarRequest(metodoApiStatus);

                if (respostaStatus.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    var envelopeStatus = respostaStatus.DeserializarResposta<EnvelopeSignatureInfo>();

                    // Cancellation goes ahead only when the envelope and every one of its signers
                    // are still PENDING. For example, one SIGNED signer among two PENDING ones
                    // blocks it. An envelope with an empty signer list passes the signer test,
                    // because Any on an empty list is false.
                    if (envelopeStatus.Signers.Any(x => x.Status != SignerStatus.PENDING) ||
                       (envelopeStatus.Status != EnvelopeStatus.PENDING))
                    {
                        throw new Exception("Não foi possível realizar o processo de cancelamento. " +
                            "Um dos documentos do envelope já foi assinado, recusado ou está expirado.");
                    }

                    //cria o Request para cancelar o Envelope informado
                    var requestCancelSign = CreateApiParametrosCancelarEnvelope(numeroExterno, motivo);

                    //cria o method, passando a URL da chamada externa
                    var metodoApiCancelarEnvelope = CreateApiMetodoCancelarEnvelope();

                    // The cancel call is a POST whose body carries the envelope id and the reason
                    // built just above.
                    respostaStatus = ExecutarRequest(metodoApiCancelarEnvelope, requestCancelSign);

                    if (respostaStatus.StatusCode == System.Net.HttpStatusCode.OK)
                    {
                        // The local record is set to canceled only after the platform has accepted
                        // the cancellation with 200.
                        AlterarStautsCanceladoEnvelopeUAU(numeroExterno);

                        OnExecutando(true, "O envelope foi cancelado com sucesso.");
                    }
                    else
                    {
                        throw new Exception("Não foi possível realizar o cancelamento de documentos. " +
                                            "O servidor da SeniorX Sign retornou a seguinte mensagem:" + "\n" +
                                            respostaStatus.Resposta);
                    }
                }
                else
                {
                    // Any non-OK status lookup, not only a not-found answer, marks the local
                    // record canceled before the exception is thrown, so the method still returns
                    // false through the catch. If no local record exists, this call throws its own
                    // exception, and that message is the one reported.
                    AlterarStautsCanceladoEnvelopeUAU(numeroExterno);

                    throw new Exception("Não foi possível encontrar o envelope na SeniorX Sign. " +
                                        "Documento foi alterado para o status de cancelado." + "\n" +
                                        "Resultado não esperado: " + respostaStatus.Resposta);
                }
            }
            catch (Exception ex)
            {
                OnExecutando(false, "Não foi possível concluir o processo. " +
                                    "A SeniorX Sign retornou o seguinte erro:" + "\n" +
                                    ex.Message);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Sincronizar status do envelope
        /// </summary>
        /// <param name="numeroExterno"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool SincronizarStatusEnvelope(string numeroExterno, out string mensagemRetorno)
        {
            // The out message is assigned text only on the 404 path below; every other outcome
            // leaves it empty.
            mensagemRetorno = string.Empty;

            try
            {
                // Faz login na SeniorX Sign caso não tenha realizado.
                if (!LoginRealizado())
                {
                    return false;
                }

                // Consulta o status na SeniorX
                var envelopeStatus = ConsultarStatusEnvelope(numeroExterno);
                // ConsultarStatusEnvelope deserializes NotFound responses as well as OK ones, so a
                // 404 is recognized here through the StatusErro field of the returned object
                // rather than by an HTTP code.
                if (envelopeStatus?.StatusErro == "404")
                {
                    mensagemRetorno = "404 - Not Found";
                    return false;
                }

                // A null result means the login check failed or the lookup error was already
                // raised through the event, and the method returns false at the else branch.
                if (envelopeStatus != null)
                {
                    using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        IDocumentosEnvelopesService serv = uow.NewService<IDocumentosEnvelopesService>();

                        // The local envelope is found by the current integration number plus the
                        // external id; when it is missing, the exception is rethrown by the catch
                        // below rather than reported through the event.
                        IEnvelopes envelope = serv.ConsultarEnvelopePorNumeroExterno(Configuracao.ConsultarIntegracao().Num_int, numeroExterno);

                        if (envelope == null)
                        {
                            throw new Exception("Não foi possível encontrar o envelope no UAU.");
                        }

                        // The transaction starts after the read above, so only the status writes
                        // and the signer updates below are grouped for the single commit at the
                        // end.
                        uow.Begin();

                        // The platform status enum is turned into its integer value and stored in
                        // the local byte column. Values below 0 are skipped, and the byte cast in
                        // the default unchecked context keeps only the low 8 bits, so only values
                        // from 0 to 255 are stored unchanged.
                        int statusSenior = Convert.ToInt32(envelopeStatus.Status);

                        if (statusSenior > -1 && envelope.Status_env != statusSenior)
                        {
                            envelope.Status_env = (byte)statusSenior;
                            serv.AlterarEnvelope(envelope);
                        }


                        // When the remote status value is 13, each local document's stored remote
                        // id is used to fetch a viewing URL. A comment holding that URL is then
                        // written for every process linked to the envelope. This runs on each sync
                        // that reports 13, whether or not the status changed in this call.
                        if (statusSenior == 13)
                        {
                            var documentos = serv.ConsultarDocumentos(envelope.Num_env);
                            foreach (var documento in documentos)
                            {
                                // That method does its own login check and, on failure, raises a
                                // false event and returns null, which sends the loop to the
                                // console branch.
                                string urlDocumento = ConsultarUrlVisualizacaoDocumento(documento.ParametroExterno_envd);

                                if (!string.IsNullOrWhiteSpace(urlDocumento))
                                {
                                    // GerarComentarioAnexoURL opens its own unit of work, separate
                                    // from the transaction begun above in this method.
                                    GerarComentarioAnexoURL(envelope.Num_env, urlDocumento);
                                }
                                else
                                {
                                    Console.WriteLine($"Não foi possível obter a URL do documento {documento.Nome_envd} (ID: {documento.ParametroExterno_envd})");
                                }
                            }

                        }

                        // Remote signers are matched to local signature rows by email, ignoring
                        // letter case through ToLower. The first local match wins, and remote
                        // signers with no local row are skipped.
                        if (envelopeStatus.Signers != null && envelopeStatus.Signers.Count > 0)
                        {
                            var getAssinaturas = serv.ConsultarAssinaturasPorEnvelope(envelope.Num_env);

                            foreach (var item in envelopeStatus.Signers)
                            {
                                var signer = getAssinaturas.Where(x => x.Email_enva.ToLower() == item.Email.ToLower()).FirstOrDefault();

                                if (signer != null)
                                {
                                    // The same status variable is reused for each signer and
                                    // follows the same rule as the envelope: negative values are
                                    // ignored and unchanged values are not written.
                                    statusSenior = Convert.ToInt32(item.Status);

                                    if (statusSenior > -1 && signer.Status_enva != statusSenior)
                                    {
                                        signer.Status_enva = (byte)statusSenior;
                                        serv.AlterarAssinaturas(signer);
                                    }
                                }
                            }
                        }



                        // A single commit stores the envelope status and every signer status
                        // change together.
                        uow.Commit();
                    }
                }
                else
                {
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Errors are not sent to the event here; they reach the caller as a new plain
                // Exception carrying only the original message.
                throw new Exception(ex.Message);
            }
            return true;
        }

        /// <summary>
        /// Criando o envelope na SeniorX Sign, realiza o upload dos documentos selecionados e cria um rascunho de envelope.
        /// Ao final, grava os dados do envelope na tabela EnvelopesIntTel.
        /// </summary>
        /// <param name="documentos"></param>
        /// <param name="pessoas"></param>
        /// <param name="descricao"></param>
        /// <param name="permissoes"></param>
        /// <returns></returns>
        public bool CriarEnvelope(List<IEnvelopesDocsDto> documentos,
                                  List<IEnvelopesAssinaturas> pessoas, string descricao,
                                  List<EnvelopePermission> permissoes = null,
                                  object ProcessoIntegradoSelecionado = null,
                                  object ProcessoVinculado = null,
                                  int? TipoCertificadoDigital = null,
                                  object ConfigsProcesso = null,
                                  object VinculoProcessoLegado = null)
        {
            // Every exception in this method, whether it comes from parsing, reflection, uploads,
            // the remote calls or the database, is caught at the end, reported through the event
            // and turned into a false return.
            try
            {
                //Consulta dados do UAU.
                var config = Configuracao.ConsultarConfiguracao();

                // pega o usuario das configurações
                if (permissoes == null)
                {
                    // Without explicit permissions, a single USER permission for the configured
                    // username is used. If that setting is absent, FirstOrDefault returns null and
                    // reading Valor_intc throws, which ends in the catch.
                    permissoes = new List<EnvelopePermission>()
                    {
                        new EnvelopePermission()
                        {
                            Type = SubjectType.USER,
                            IsUserBlocked = false,
                            Subject = config.FirstOrDefault(x => x.Configuracao_intc == Constantes.KEY_Username).Valor_intc

                        }
                    };
                }

                //Consulta diretorio do GED UAU.
                string caminhoGED = ConfigsProcesso?.GetType().GetProperty("CaminhoPastaPadrao").GetValue(ConfigsProcesso)?.ToString();

                // Version ids from all documents are collected into this one list, and the
                // envelope is built from that list.
                var numDocUAU = new List<string>();

                //Enviar cada documento para o UAU.
                foreach (var doc in documentos)
                {
                    // Each document is decoded from Base64, where invalid text throws
                    // FormatException, and uploaded with its title set to the name up to the first
                    // dot: "contrato.v2.pdf" gives "contrato". The configured username is sent as
                    // author, and caminhoGED is null when ConfigsProcesso is null.
                    var idDocServidorUAU = SalvarDocumentoNoGED(Convert.FromBase64String(doc.DocumentoBase64_envd),
                                                                doc.Nome_envd,
                                                                doc.Nome_envd.Split('.')[0],
                                                                descricao,
                                                                caminhoGED,
                                                                config.Where(x => x.Configuracao_intc == Constantes.KEY_Username).FirstOrDefault().Valor_intc);

                    // An empty id makes the whole operation fail, but documents uploaded earlier
                    // in the loop remain on the platform.
                    if (string.IsNullOrEmpty(idDocServidorUAU))
                    {
                        throw new Exception("Ocorreu um erro ao enviar o documento " + doc.Nome_envd + ".");
                    }

                    // The remote document id is written back into the caller's DTO; it is stored
                    // with the envelope later and used by SincronizarStatusEnvelope to fetch
                    // viewing URLs.
                    doc.ParametroExterno_envd = idDocServidorUAU;

                    // All versions with a non-empty id are added, so a document with three
                    // versions contributes three ids. An error here yields an empty list and adds
                    // nothing.
                    var versoesDoc = RetornarVersoesDoDocumento(idDocServidorUAU);

                    if (versoesDoc.Count > 0)
                    {
                        foreach (var documentoItem in versoesDoc)
                        {
                            if (!string.IsNullOrEmpty(documentoItem.Id))
                            {
                                numDocUAU.Add(documentoItem.Id);
                            }
                        }
                    }
                }

                // When no document produced a version id, the else branch throws and nothing is
                // created on the platform or in the database.
                if (numDocUAU.Count > 0)
                {
                    // The unit of work is opened before the remote draft is created, but its
                    // transaction begins only after the platform accepts the draft.
                    using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        Envelope envelope = new Envelope();
                        IDocumentosEnvelopesService serv = uow.NewService<IDocumentosEnvelopesService>();

                        // Options are read by property name through reflection. With a null
                        // ConfigsProcesso the null-conditional chain yields null, which Convert
                        // turns into 0 or false; with a non-null object that lacks a named
                        // property, GetValue is called on null and throws.
                        string msgInstrucao = ConfigsProcesso?.GetType().GetProperty("Instrucoes").GetValue(ConfigsProcesso)?.ToString();
                        // A missing or null value becomes 0 days through Convert.ToInt32, and the
                        // cap and notify rule below then work from that 0.
                        var diasParaExpirar = Convert.ToInt32(ConfigsProcesso?.GetType().GetProperty("DiasParaExpirar").GetValue(ConfigsProcesso)?.ToString());
                        var diasParaNotificar = Convert.ToInt32(ConfigsProcesso?.GetType().GetProperty("DiasParaNotificar").GetValue(ConfigsProcesso)?.ToString());
                        // The connectors are stored as JSON text in the settings and deserialized
                        // into the list sent with the envelope; a missing setting throws when
                        // Valor_intc is read.
                        var conectors = JsonDeserializar<List<Conector>>(config.FirstOrDefault(x => x.Configuracao_intc == Constantes.KEY_Conectors).Valor_intc);
                        // The property is looked up with the name exactly as written here, and a
                        // null value converts to false.
                        var visualizacaoObrigatoria = Convert.ToBoolean(ConfigsProcesso?.GetType().GetProperty("VizualizacaoObrigatoria").GetValue(ConfigsProcesso)?.ToString());
                        var geolocalizacao = ConfigsProcesso?.GetType().GetProperty("Geolocalizacao").GetValue(ConfigsProcesso)?.ToString();

                        // A null or empty instruction text is replaced by a fixed default message.
                        envelope.InstructionsToSigner = string.IsNullOrEmpty(msgInstrucao) ? "Assinar Documentos" : msgInstrucao;
                        envelope.Name = descricao;
                        envelope.DocumentsVersions = numDocUAU;
                        envelope.Permissions = permissoes;
                        // The expiry is capped at 120 days, so 200 becomes 120; values of 120 or
                        // less, including 0 or negatives, are sent unchanged.
                        envelope.DaysToExpire = diasParaExpirar > 120 ? 120 : diasParaExpirar;
                        // DaysToNotify must stay below DaysToExpire and never below 0. This compares
                        // against the capped DaysToExpire: with expire 200 and notify 150, expire is
                        // sent as 120 and notify becomes 119. With expire 10 and notify 10, notify
                        // becomes 9. With both at 0, notify stays 0.
                        envelope.DaysToNotify = diasParaNotificar >= envelope.DaysToExpire ? Math.Max(envelope.DaysToExpire - 1, 0) : diasParaNotificar;
                        envelope.Conectors = conectors;
                        envelope.MandatoryView = visualizacaoObrigatoria;
                        // Notifying the user and sending email are always enabled for envelopes
                        // created here, and both are written into the create request body.
                        envelope.NotifyUser = true;
                        envelope.SendEmail = true;
                        envelope.NotificateAuthor = false;
                        //Geolocation.NoLocation = 2, //Geolocation.NotRequired = 1, //Geolocation.Required = 0
                        switch (Convert.ToByte(geolocalizacao))
                        {
                            // 1 maps to ASK_LOCATION and 2 to DONT_ASK_LOCATION. Any other value,
                            // including 0 from a null setting, maps to REQUIRED_LOCATION.
                            // Convert.ToByte throws for non-numeric text or numbers above 255.
                            case 1:
                                envelope.AskGeolocation = AskGeolocationType.ASK_LOCATION;
                                break;
                            case 2:
                                envelope.AskGeolocation = AskGeolocationType.DONT_ASK_LOCATION;
                                break;
                            default:
                                envelope.AskGeolocation = AskGeolocationType.REQUIRED_LOCATION;
                                break;
                        }
                        // TipoCertificadoDigital needs a value here: the explicit cast of a null
                        // int? throws InvalidOperationException, which the catch reports.
                        envelope.DigitalCertificate = (DigitalCertificationType)TipoCertificadoDigital;
                        // Every signer gets the same geolocation mode and certificate type as the
                        // envelope, plus its order from ConfigsProcesso.
                        envelope.Signers = ConvertRepositorioPessoasToSeniorXSign(pessoas,
                                                                                  envelope.AskGeolocation,
                                                                                  envelope.DigitalCertificate,
                                                                                  ConfigsProcesso);

                        //cria o method, passando a URL da chamada externa
                        var metodoApiCriarEnvelope = CreateApiMetodoCriarEnvelope();
                        var requestEnvelope = CreateApiParametrosCriarEnvelope(envelope);
                        // The create request is sent with the body built from the envelope object,
                        // not with the object itself.
                        var respostaEnvelope = ExecutarRequest(metodoApiCriarEnvelope, requestEnvelope);

                        // Both 200 and 201 are treated as a successful draft creation.
                        if (respostaEnvelope.StatusCode == System.Net.HttpStatusCode.OK ||
                            respostaEnvelope.StatusCode == System.Net.HttpStatusCode.Created)
                        {
                            var envelopeResponse = respostaEnvelope.DeserializarResposta<EnvelopeRascunhoId>();

                            // The transaction starts only after the platform has returned a draft
                            // id, so a rejected draft leaves no local rows.
                            uow.Begin();

                            // The linked process number comes from VinculoProcessoLegado when
                            // given. Otherwise it is parsed from the "Processo" property of the
                            // selection, and stays null when the selection is null or lacks that
                            // property. int.Parse throws on non-numeric text.
                            int? processoVinculadoVenda = null;
                            if(VinculoProcessoLegado != null)
                            {
                                processoVinculadoVenda = (int)(TipoProcessoIntegrado)VinculoProcessoLegado;
                            }
                            else
                            {
                                var tipo = ProcessoIntegradoSelecionado?.GetType().GetProperty("Processo");
                                if (tipo != null)
                                {
                                    processoVinculadoVenda = int.Parse(tipo.GetValue(ProcessoIntegradoSelecionado).ToString());
                                }
                            }

                            // The local envelope is stored with the draft id as its external
                            // number and a status value of 10. ConcluirEnvioEnvelope later finds
                            // it by that draft id and replaces it with the sent envelope id.
                            var envelopeNoUAU = serv.EnvelopesCreateNew(Configuracao.ConsultarIntegracao().Num_int,
                                                                        envelope.Name,
                                                                        envelopeResponse.EnvelopeDraftId,
                                                                        10,
                                                                        processoVinculadoVenda);


                            //Criar envelopes e gravar no banco
                            EnvelopesRepository.GravarEnvelopeAssinaturaDocumentos(IntegracaoTipos.GetNome_int().SeniorSign, envelopeNoUAU, documentos.ToArray(), pessoas.ToArray());

                            // The commit comes before ConcluirEnvioEnvelope, which opens its own
                            // unit of work and looks this envelope up by the draft id.
                            uow.Commit();

                            // An empty result means sending the draft failed. The local envelope
                            // and its documents and signers stay committed with the draft id, and
                            // the method then throws and returns false.
                            if (!string.IsNullOrEmpty(ConcluirEnvioEnvelope(envelopeResponse.EnvelopeDraftId)))
                            {
                                //Relacionar o envelope ao processo vinculado se tiver
                                if (ProcessoVinculado != null)
                                {
                                    // Linking happens only after the draft was sent, so a failed
                                    // link is reported as an error while the envelope is already
                                    // out for signing.
                                    if (!CriarVinculoEnvelope(envelopeNoUAU.Num_env, ProcessoIntegradoSelecionado, ProcessoVinculado, VinculoProcessoLegado))
                                    {
                                        throw new Exception("Não foi possível criar o vinculo o processo com envelope.");
                                    }
                                }

                                // This reports success through the event with the success flag
                                // true, matching the method's return value.
                                OnExecutando(true, "Envelope de documento(s) para ser(em) assinado(s) criados com sucesso.\n" +
                                    "Status atual " + GetDescricaoStatus((EnvelopeStatus)EnvelopeStatus.PENDING));
                            }
                            else
                            {
                                throw new Exception("Erro ao enviar Envelope de documento(s) para Assinatura. " +
                                    "Tente novamente pela tela de Gestão de Assinaturas." + "\n" +
                                    "A SeniorX Sign retornou a seguinte falha: " + respostaEnvelope.Resposta);
                            }
                        }
                        else
                        {
                            throw new Exception("Não foi possível criar o envelope com o(s) documento(s) para ser(em) assinados." + "\n" +
                                "A SeniorX Sign retornou a seguinte falha: " + respostaEnvelope.Resposta);
                        }
                    }
                }
                else
                {
                    // Reached when every upload produced no usable version id.
                    throw new Exception("Ocorreu um erro ao enviar o documento.");
                }
            }
            catch (Exception ex)
            {
                // Every exception in the method ends here; the event receives false plus the
                // message and the method returns false.
                OnExecutando(false, "Não foi possível concluir o processo." + "\n"
                                    + ex.Message);
                return false;
            }
            return true;
        }

        /// <summary>
        /// Writes one link row between envelope numEnv and a business process. The process kind
        /// comes from the "Processo" property or from VinculoProcessoLegado, and the keys come from
        /// the pipe-separated "ValorChavesProcesso" text. It returns false for invalid input and
        /// true after the commit, even when the kind matched no case.
        /// </summary>
        bool CriarVinculoEnvelope(int numEnv, object ProcessoIntegradoSelecionado, object ProcessoVinculado, object VinculoProcessoLegado = null)
        {
            if (numEnv <= 0 || ProcessoVinculado == null)
            {
                return false;
            }

            int processoIntegradoSelecionadoId = 0;
            // ProcessoIntegradoSelecionado is read without a null check, so a null value throws
            // here, and CriarEnvelope catches it. When it lacks a "Processo" property the id stays
            // 0.
            var prop = ProcessoIntegradoSelecionado.GetType().GetProperty("Processo");
            if (prop != null)
            {
                object valueObj = prop.GetValue(ProcessoIntegradoSelecionado);

                // A null or non-numeric "Processo" value stops the link with false before any
                // database work.
                if (valueObj == null || !int.TryParse(valueObj.ToString(), out processoIntegradoSelecionadoId))
                {
                    return false;
                }
            }

            PropertyInfo prop2 = ProcessoVinculado.GetType().GetProperty("ValorChavesProcesso");
            if (prop2 == null)
            {
                return false;
            }

            string keyProc = prop2.GetValue(ProcessoVinculado)?.ToString();
            if (string.IsNullOrWhiteSpace(keyProc))
            {
                return false;
            }

            // Keys are split on '|' and trimmed, so "12 | A1 | 3" becomes "12", "A1" and "3".
            var keyProcArray = keyProc.Split('|').Select(p => p.Trim()).ToArray();

            if (VinculoProcessoLegado != null)
            {
                // A legacy value, when given, overrides the id read from the selection.
                processoIntegradoSelecionadoId = (int)(TipoProcessoIntegrado)VinculoProcessoLegado;
            }

            // An id of 0 or 1 (GERAL), or any value outside the enum, falls to the default case,
            // which writes nothing.
            var processoIntegradoSelecionado = (TipoProcessoIntegrado)processoIntegradoSelecionadoId;

            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosEnvelopesService serv = uow.NewService<IDocumentosEnvelopesService>();

                uow.Begin();

                switch (processoIntegradoSelecionado)
                {
                    case TipoProcessoIntegrado.VENDA:
                        // A sale link uses the first three key parts, so fewer than three parts
                        // throws IndexOutOfRangeException.
                        serv.GravarEnvelopeProcessoVincVenda(numEnv, keyProcArray[0], keyProcArray[1], keyProcArray[2]);
                        break;
                    case TipoProcessoIntegrado.CESSAODIREITO:
                    case TipoProcessoIntegrado.DISTRATO:
                    case TipoProcessoIntegrado.RENEGOCIACAO:
                        // These three kinds share the sale link call but pass four key parts, so
                        // each needs at least four.
                        serv.GravarEnvelopeProcessoVincVenda(numEnv, keyProcArray[0], keyProcArray[1], keyProcArray[2], keyProcArray[3]);
                        break;
                    case TipoProcessoIntegrado.PESSOASFORNECEDORES:
                        // Person or supplier links use only the first key part.
                        serv.GravarEnvelopeProcessoVincPessoa(numEnv, keyProcArray[0]);
                        break;
                    case TipoProcessoIntegrado.PROCESSOPAGAMENTO:
                        // Payment process links use the first three key parts.
                        serv.GravarEnvelopeProcessoVincPgto(numEnv, keyProcArray[0], keyProcArray[1], keyProcArray[2]);
                        break;
                    default:
                        break;
                }

                uow.Commit();
            }

            // True means the input passed validation and the commit ran, even when the default
            // case wrote nothing.
            return true;
        }

        /// <summary>
        /// Altera o status do Envelope na tabela EnvelopesIntTel para Cancelado no UAU.
        /// </summary>
        /// <param name="numeroExterno"></param>
        /// <returns></returns>
        public bool AlterarStautsCanceladoEnvelopeUAU(string numeroExterno)
        {
            // No login or remote call is made here; only the local envelope row changes.
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosEnvelopesService serv = uow.NewService<IDocumentosEnvelopesService>();

                IEnvelopes envelopeNoUAU = serv.ConsultarEnvelopePorNumeroExterno(Configuracao.ConsultarIntegracao().Num_int, numeroExterno);

                // A missing local envelope throws instead of returning false, so callers see the
                // failure as an exception.
                if (envelopeNoUAU == null)
                {
                    throw new Exception("Não foi possível alterar o stauts para cancelado, o envelope não foi encontrado no UAU.");
                }

                uow.Begin();

                // The CANCELED enum is converted to a byte and stored in the envelope's status
                // column.
                envelopeNoUAU.Status_env = Convert.ToByte(EnvelopeStatus.CANCELED);
                serv.AlterarEnvelope(envelopeNoUAU);

                uow.Commit();
            }

            // The method returns true or throws; it never returns false.
            return true;
        }

        /// <summary>
        /// Conclui o rascunho do Envelope criado na SeniorX Sign e seta os destinatários para assinar
        /// o(s) documento(s) do Envelope.
        /// </summary>
        /// <param name="numExternoRascunho"></param>
        /// <param name="notificarUsuario"></param>
        /// <param name="enviarEmail"></param>
        /// <returns></returns>
        public string ConcluirEnvioEnvelope(string numExternoRascunho, bool notificarUsuario = true, bool enviarEmail = true)
        {
            try
            {
                //faz login na seniorX Sign caso não tenha realizado.
                if (!LoginRealizado())
                {
                    return string.Empty;
                }


                // The draft must already exist locally under its draft id, as CriarEnvelope
                // commits it before calling this method.
                using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IDocumentosEnvelopesService serv = uow.NewService<IDocumentosEnvelopesService>();

                    IEnvelopes envelopeNoUAU = serv.ConsultarEnvelopePorNumeroExterno(Configuracao.ConsultarIntegracao().Num_int, numExternoRascunho);

                    if (envelopeNoUAU == null)
                    {
                        throw new Exception("Não existe nenhum envelope com o ID = " + numExternoRascunho + ". " +
                                            "Verifique no SeniorX Sign ou entre em contato com o suporte.");
                    }

                    var metodoApi = CreateApiMetodoConcluirEnvio();
                    var requestDrafToSign = CreateApiParametrosConcluirEnvio(numExternoRascunho, notificarUsuario, enviarEmail);

                    var respostaDraftToSign = ExecutarRequest(metodoApi, requestDrafToSign);

                    // Any non-OK answer skips the block and returns an empty string without
                    // raising an event.
                    if (respostaDraftToSign.StatusCode == System.Net.HttpStatusCode.OK)
                    {
                        var envelopeSend = respostaDraftToSign.DeserializarResposta<EnvelopeSentId>();

                        uow.Begin();

                        // The draft id stored as external number is replaced by the id of the sent
                        // envelope, and the status becomes PENDING; later lookups by external
                        // number must use this new id.
                        envelopeNoUAU.NumExterno_env = envelopeSend.EnvelopeId;
                        envelopeNoUAU.Status_env = Convert.ToByte(EnvelopeStatus.PENDING);

                        serv.AlterarEnvelope(envelopeNoUAU);

                        uow.Commit();

                        // A non-empty return is the only signal of success, and CriarEnvelope
                        // depends on it.
                        return envelopeSend.EnvelopeId;
                    }
                }
            }
            catch (Exception ex)
            {
                // Exceptions, including the missing local envelope, are reported through the
                // event, and the method then returns an empty string.
                OnExecutando(false, "Não foi possível concluir o processo. " +
                                    "A SeniorX Sign retornou o seguinte erro:" + "\n" +
                                    ex.Message);
            }

            return string.Empty;
        }

        /// <summary>
        /// Consulta o status do Envelope na SeniorX Sign
        /// </summary>
        /// <param name="envelopeId"></param>
        /// <returns></returns>
        public EnvelopeSignatureInfo ConsultarStatusEnvelope(string envelopeId)
        {
            try
            {
                //faz login na seniorX Sign caso não tenha realizado.
                if (!LoginRealizado())
                {
                    return null;
                }

                var metodoApiStatus = CreateApiMetodoStatusEnvelope(envelopeId);
                var respostaStatus = ExecutarRequest(metodoApiStatus);

                // NotFound is deserialized as well as OK, so SincronizarStatusEnvelope can read
                // StatusErro from the object instead of receiving null.
                if (respostaStatus.StatusCode == System.Net.HttpStatusCode.OK ||
                    respostaStatus.StatusCode == System.Net.HttpStatusCode.NotFound)
                {
                    return respostaStatus.DeserializarResposta<EnvelopeSignatureInfo>();
                }
                else
                {
                    throw new Exception("Não foi possível encontrar o envelope.\n"
                                        + "Resultado não esperado: " + respostaStatus.Resposta);
                }
            }
            catch (Exception ex)
            {
                OnExecutando(false, "Não foi possível concluir o processo. "
                                    + "A SeniorX Sign retornou o seguinte erro:" + "\n" + ex.Message);
            }

            // Null is returned after a login failure or after any other status code, which has
            // already been reported through the event.
            return null;
        }

        /// <summary>
        /// Consulta envelopes por Num_int (Numero de integração - Senior) e NumExterno
        /// </summary>
        /// <param name="numInt"></param>
        /// <param name="envelopeId"></param>
        /// <returns></returns>
        public IEnvelopes ConsultarEnvelopesPorNumExterno(int numInt, string envelopeId)
        {
            // Local lookup only; no login or platform request is involved.
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosEnvelopesService serv = uow.NewService<IDocumentosEnvelopesService>();

                return serv.ConsultarEnvelopePorNumeroExterno(numInt, envelopeId);
            }
        }

        /// <summary>
        /// Método que retorna a URL de assinatura para o envelope selecionado
        /// </summary>
        /// <param name="envelopeId"></param>
        /// <param name="email"></param>
        /// <param name="mensagemRetorno"></param>
        public string ConsultarUrlAssinaturaEnvelope(string envelopeId, string email, out string mensagemRetorno)
        {
            mensagemRetorno = string.Empty;

            // The login check sits outside the try, and its failure returns null with the out
            // message still empty.
            if (!LoginRealizado())
            {
                return null;
            }

            try
            {
                //cria o method, passando a URL da chamada externa
                var metodoApiGerarUrlAssinatura = CreateApiMetodoGerarUrlAssinatura();
                // This body is added with AddObjectJson, while every other request body in the
                // class uses AddValorDefault.
                var requestUrlAssinatura = CreateApiParametrosGerarUrlAssinatura(envelopeId, email);

                var respostaUrlAssinatura = ExecutarRequest(metodoApiGerarUrlAssinatura, requestUrlAssinatura);

                if (respostaUrlAssinatura.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    // The response is read without a fixed type, and the url member is taken
                    // through dynamic binding; when the result is null the method returns null.
                    dynamic urlAssinatura = respostaUrlAssinatura.DeserializarResposta<object>();

                    return urlAssinatura?.url?.ToString();
                }

                else
                {
                    // Errors here go only to the out message and are not raised through the event.
                    mensagemRetorno = "Resposta inesperada: " + respostaUrlAssinatura.Resposta;
                    return null;
                }
            }
            catch(Exception ex)
            {
                mensagemRetorno = "Erro ao consultar link de assinatura:\n" + ex.Message;
                return null;
            }
        }

        /// <summary>
        /// Método que retorna a URL para visualizar um documento no SeniorX Sign
        /// </summary>
        /// <param name="envelopeId"></param>
        /// <returns></returns>
        public string ConsultarUrlVisualizacaoDocumento(string envelopeId)
        {
            try
            {
                //faz login na seniorX Sign caso não tenha realizado.
                if (!LoginRealizado())
                {
                    return null;
                }

                //cria o metodo para chamar a API
                var metodoApiViewUrlDocumento = CreateApiMetodoUrlVisualizacaoDocumento(envelopeId);
                var repostaUrlDocumento = ExecutarRequest(metodoApiViewUrlDocumento);

                if (repostaUrlDocumento.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    // Only the Url field of the answer is returned.
                    return repostaUrlDocumento.DeserializarResposta<DocumentViewUrlDownload>().Url;
                }

                else
                {
                    throw new Exception("Não foi possível obter o link de download do documento." + "\n"
                                        + "Resultado não esperado: " + repostaUrlDocumento.Resposta);
                }
            }
            catch (Exception ex)
            {
                OnExecutando(false, "Não foi possível concluir o processo. "
                                    + "A SeniorX Sign retornou o seguinte erro:" + "\n" + ex.Message);
            }

            return null;
        }

        public string GetDescricaoStatus(EnvelopeStatus status)
        {
            // Both status helpers only delegate to SistemaHelpers and do no mapping of their own.
            return SistemaHelpers.GetDescricaoStatus(status);
        }

        public string GetValorStatus(EnvelopeStatus status)
        {
            return SistemaHelpers.GetValorStatus(status);
        }
        #endregion

        #region Entities

        /// <summary>
        /// Creates an empty signature entity through the service; the unit of work is disposed
        /// right after the object is returned.
        /// </summary>
        public IEnvelopesAssinaturas CreateNewEnvelopesAssinaturas()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosEnvelopesService serv = uow.NewService<IDocumentosEnvelopesService>();

                return serv.CreateNewEnvelopesAssinaturas();
            }
        }

        public IEnvelopesDocsDto CreateNewEnvelopesDocsDto()
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosEnvelopesService serv = uow.NewService<IDocumentosEnvelopesService>();

                return serv.CreateNewEnvelopesDocsDto();
            }
        }
        #endregion
        #endregion

        #region Métodos privados

        /// <summary>
        /// Adds a comment with the signed document's URL to every process linked to the envelope.
        /// It reads the links in its own unit of work and builds a key for each row from its Tipo,
        /// Processo and Obra columns.
        /// </summary>
        void GerarComentarioAnexoURL(int numEnv, string urlDocumento)
        {
            using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosEnvelopesService serv = uow.NewService<IDocumentosEnvelopesService>();

                // The envelope number is passed as text, and each returned row describes one
                // linked process.
                DataTable dt = serv.ConsultarProcessoVincDocumentID(numEnv.ToString());

                var textoBase = "Documento assinado disponível: " + urlDocumento;

                foreach (var item in dt.AsEnumerable()) 
                {
                    var tipo = item["Tipo"].ToString();
                    string Chave;

                    switch (tipo)
                    {
                        case "Venda":
                            // For a "Venda" row with Processo 15 and Obra "A1" the key is "VENDAS
                            // 15-A1". Unboxing with (short) requires the Empresa column to hold an
                            // Int16, or it throws InvalidCastException.
                            Chave = string.Format("VENDAS {0}-{1}",item["Processo"], item["Obra"]);
                            DocumentoAnexo.InserirComentario(Chave, textoBase, DateTime.Now, ContextoSeguranca.UsuarioUAU, (short)item["Empresa"]);
                            break;
                        case "Pessoa":
                            Chave = string.Format("Pessoas {0}", item["Processo"]);
                            // Person links use company 0 rather than a column value.
                            DocumentoAnexo.InserirComentario(Chave, textoBase, DateTime.Now, ContextoSeguranca.UsuarioUAU, 0);
                            break;
                        case "ProcessoPagamento":
                            Chave = string.Format("PROCESSO {0}-{1}", item["Processo"], item["Obra"]);
                            DocumentoAnexo.InserirComentario(Chave, textoBase, DateTime.Now, ContextoSeguranca.UsuarioUAU, (short)item["Empresa"]);
                            break;
                        // Rows with any other Tipo get no comment.
                        default:
                            break;
                    }
                }   
            }
        }

        /// <summary>
        /// Retorna a lista de Versões de um documento
        /// </summary>
        /// <param name="documentoId"></param>
        /// <returns></returns>
        private List<DocumentVersionInfo> RetornarVersoesDoDocumento(string documentoId)
        {
            // Login failure and every error both give a new empty list, so the upload loop in
            // CriarEnvelope just adds nothing for that document.
            try
            {
                //faz login na seniorX Sign caso não tenha realizado.
                if (!LoginRealizado())
                {
                    return new List<DocumentVersionInfo>();
                }

                //cria o metodo para chamar a API
                var metodoApiDocumentVersions = CreateApiMetodoVersoesDocumento(documentoId);
                var respostaDocumentVersions = ExecutarRequest(metodoApiDocumentVersions);

                if (respostaDocumentVersions.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    return respostaDocumentVersions.DeserializarResposta<DocumentVersionsList>().DocumentVersions;
                }

                else
                {
                    throw new Exception($"Não foi possível retornar as versões do Documento. [{respostaDocumentVersions.Resposta}]");
                }
            }
            catch (Exception ex)
            {
                OnExecutando(false, "Não foi possível concluir o processo. " +
                                    "A SeniorX Sign retornou o seguinte erro:" + "\n" + ex.Message);

                return new List<DocumentVersionInfo>();
            }
        }

        #region Requisicao Api

        /// <summary>
        /// Cria o metodo que swerá chamado na API para Download de Documentos na SeniorX Sign, como o
        /// metodo apenas cria a URL de download do documento, ainda segue mais uma chamada para efetuar o
        /// download.
        /// </summary>
        /// <param name="documentId"></param>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoGerarUrlDownloadDoc(string documentId)
        {
            // Uri(Uri, string) resolves the relative path against the platform base following
            // standard URI rules, so a relative part that starts with "/" replaces the base path.
            var uriApiBaixarDocumento = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_DownloadDocument);

            // The document id is joined into the query without encoding, and the header carries
            // the token Acesso holds when this route is built.
            var apiMethod = new ApiMethodRoute(TipoMetodo.GET, TipoContent.JSON, uriApiBaixarDocumento.AbsoluteUri + "?documentId=" + documentId)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria o metodo para realizar o Download do documento na SeniorX Sign.
        /// </summary>
        /// <param name="downloadUrl"></param>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoBaixarDocumentos(string downloadUrl)
        {
            // The download URL comes whole from the previous response, so no platform base or
            // authorization header is added.
            var apiMethod = new ApiMethodRoute(TipoMetodo.GET, TipoContent.JSON, downloadUrl)
            {
                //isso evita que o arquivo seja formatado, permitindo que o arquivo seja baixado corretamente.
                HeaderParameter = { { "Accept", "application/pdf" } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria o método que será chamado na API da SeniorX Sign para pegar o Status do Envelope.
        /// </summary>
        /// <param name="envelopeId"></param>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoStatusEnvelope(string envelopeId)
        {

            // The status query is a GET with the envelope id joined into the query without
            // encoding.
            var uriApiGetStatusSign = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_EnvelopeStatus);

            var apiMethod = new ApiMethodRoute(TipoMetodo.GET, TipoContent.JSON, uriApiGetStatusSign.AbsoluteUri + "?envelopeId=" + envelopeId)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria os parâmetros necessários para cancelar o Envelope na SeniorX Sign,
        /// o motivo será adicionado ao envelope.
        /// </summary>
        /// <param name="envelopeId"></param>
        /// <param name="motivo"></param>
        /// <returns></returns>
        private ApiRequest CreateApiParametrosCancelarEnvelope(string envelopeId, string motivo)
        {
            // The body is the cancellation object with the envelope id and the reason given by the
            // caller, which may be empty.
            var request = new ApiRequest();

            var cancelSign = new EnvelopeToCancel()
            {
                EnvelopeId = envelopeId,
                Reason = motivo
            };

            request.AddValorDefault(cancelSign);

            return request;
        }

        /// <summary>
        /// Cria o método que será chamado na API da SeniorX Sign para cancelar o Envelope.
        /// Para cancelar o envelope é preciso enviar como parâmetro um objeto tipo
        /// EnvelopeToCancel, portanto o método deverá ser do tipo POST.
        /// </summary>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoCancelarEnvelope()
        {
            //url da SeniroX Sign para cancelar o envelope.
            var uriApiMetodoCancelarEnvelope = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_CancelSign);

            // Cancellation is a POST because its data travels in the request body.
            var apiMethod = new ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, uriApiMetodoCancelarEnvelope.AbsoluteUri)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria o método que será chamado na API da SeniorX Sign para realizar referenciar o
        /// upload de um documento, com este referenciamento é possível criar um novo documento na SeniorX
        /// </summary>
        /// <param name="nomeArquivo"></param>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoNovoUpload(string nomeArquivo)
        {
            // Spaces become hyphens only in this query parameter: "meu contrato.pdf" is sent as
            // "meu-contrato.pdf". The create-document body later uses the original name.
            var nomeArquivoSign = nomeArquivo.Replace(" ", "-");
            var uriApiUploadDocumento = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_RequestUpload);

            var apiMethod = new ApiMethodRoute(TipoMetodo.GET, TipoContent.JSON, uriApiUploadDocumento.AbsoluteUri + "?fileName=" + nomeArquivoSign)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria o método que será chamado na API da SeniorX Sign para realizar o upload efetuando referências
        /// para o os serviços da Amazon.
        /// </summary>
        /// <param name="uploadUrl"></param>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoAWSUpload(string uploadUrl)
        {
            // The bytes are sent with PUT to the upload URL returned by the platform, as raw PDF
            // content with no authorization header.
            var apiMethod = new ApiMethodRoute(TipoMetodo.PUT, TipoContent.RAW, uploadUrl)
            {
                HeaderParameter = { { "Content-Type", "application/pdf" } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria os parâmetros necessários para criar um novo documento na SeniorX Sign.
        /// </summary>
        /// <param name="urlArquivo"></param>
        /// <param name="nomeArquivo"></param>
        /// <param name="titulo"></param>
        /// <param name="descricao"></param>
        /// <param name="caminho"></param>
        /// <param name="autor"></param>
        /// <param name="permissoes"></param>
        /// <returns></returns>
        private ApiRequest CreateApiParametrosNovoDocumento(string urlArquivo, string nomeArquivo, string titulo,
            string descricao, string caminho, string autor, List<DocumentPermission> permissoes)
        {

            // Builds the JSON body for creating a document from an already uploaded file: the file
            // URL, names, folder, fixed approval and inheritance flags, and one entry per
            // permission with enum names as text. permissoes must not be null, and
            // SalvarDocumentoNoGED always passes a list.
            var request = new ApiRequest();

            var lstArrayPermissoes = new List<Dictionary<string, string>>();

            foreach (var item in permissoes)
            {
                var permissao = new Dictionary<string, string>
                {
                    { "permissionType", item.PermissionType.ToString() },
                    { "subjectType", item.SubjectType.ToString() },
                    { "subjectName", item.SubjectName.ToString() }
                };

                lstArrayPermissoes.Add(permissao);
            }

            // The key names here are the field names sent in the request body and are kept exactly
            // as written.
            var novoDocumento = new Dictionary<string, object>
            {
                { "fileUrl", urlArquivo },
                { "fileName", nomeArquivo},
                { "title", titulo },
                { "description", descricao },
                { "folderPath", caminho },
                { "approved", false },
                { "createNewPathWithNoParentPermissions", false },
                { "inheritedPermission", true },
                { "permissions", lstArrayPermissoes },
                { "autor", autor }
            };

            request.AddValorDefault(novoDocumento);

            return request;
        }

        /// <summary>
        /// Cria o metodo que será chamado na API da SeniorX Sign para criar o documento
        /// com os dados passados por parâmetros.
        /// </summary>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoNovoDocumento()
        {
            var uriApiNovoDocumento = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_NewDocument);

            var apiMethod = new ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, uriApiNovoDocumento.AbsoluteUri)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria o método que será chamado na API da SeniorX Sign para obter
        /// o status do documento que está sendo criado na SeniorX.
        /// </summary>
        /// <param name="ticket"></param>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoNovoDocumentoStatus(string ticket)
        {
            var uriApiNovoDocumentoStatus = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_NewDocumentStatus);

            // The ticket returned when the document was created is joined into the query to ask
            // whether processing has produced a document id.
            var apiMethod = new ApiMethodRoute(TipoMetodo.GET, TipoContent.JSON, uriApiNovoDocumentoStatus.AbsoluteUri + "?ticket=" + ticket)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria os parâmetros necessários para concluir o envio do Envelope, para enviar
        /// o documento para os destinatários do envelope para serem assinados.
        /// </summary>
        /// <param name="idRascunhoEnvelope"></param>
        /// <param name="notificarUsuario"></param>
        /// <param name="enviarEmail"></param>
        /// <returns></returns>
        private ApiRequest CreateApiParametrosConcluirEnvio(string idRascunhoEnvelope, bool notificarUsuario = true,
            bool enviarEmail = true)
        {

            // The body names the draft and carries the two notification flags, both true by
            // default.
            var request = new ApiRequest();

            var draftToSign = new DraftToSign()
            {
                EnvelopeDraftId = idRascunhoEnvelope,
                NotifyUser = notificarUsuario,
                SendEmail = enviarEmail
            };

            request.AddValorDefault(draftToSign);

            return request;
        }

        /// <summary>
        /// Cria a requisição para concluir o envio do Envelope criado da SeniroX Sign,
        /// este método irá enviar o envelope para os destinatários do envelope
        /// serem capazes de assinar os documentos.
        /// </summary>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoConcluirEnvio()
        {
            // The send-draft call is a POST whose body comes from
            // CreateApiParametrosConcluirEnvio.
            var uriApiMetodoConcluirEnvio = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_SendDraftToSign);

            var apiMethod = new ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, uriApiMetodoConcluirEnvio.AbsoluteUri)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }


        /// <summary>
        /// Cria o método que será chamado na API para retornar uma lista de
        /// versões do documento, com uma das versões será possível enviar
        /// para o Envelope do documento selecionado.
        /// </summary>
        /// <param name="idDocumento"></param>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoVersoesDocumento(string idDocumento)
        {
            var uriApiVersoesDocumento = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_DocumentVersions);

            // The versions query takes the document id returned by SalvarDocumentoNoGED.
            var apiMethod = new ApiMethodRoute(TipoMetodo.GET, TipoContent.JSON, uriApiVersoesDocumento.AbsoluteUri + "?documentId=" + idDocumento)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria o método que será chamado na API para obter a URL do
        /// Documento a ser visualizado.
        /// </summary>
        /// <param name="idDocumento"></param>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoUrlVisualizacaoDocumento(string idDocumento)
        {
            // This route uses the same endpoint constant as CreateApiMetodoGerarUrlDownloadDoc;
            // only the caller's reading of the answer differs.
            var uriApiUrlVisualizacaoDocumento = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_DownloadDocument);

            var apiMethod = new ApiMethodRoute(TipoMetodo.GET, TipoContent.JSON, uriApiUrlVisualizacaoDocumento.AbsoluteUri + "?documentId=" + idDocumento)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria os parâmetros necessários para criar um Envelope na SeniorX Sign
        /// </summary>
        /// <param name="envelope"></param>
        /// <returns></returns>
        private ApiRequest CreateApiParametrosCriarEnvelope(Envelope envelope)
        {
            // Builds the create-envelope body by hand: one dictionary per signer and per
            // permission, with enum values written through SistemaHelpers.GetValorStatus except
            // signerStatus, which goes in as is.
            var request = new ApiRequest();

            var lstArraySigners = new List<Dictionary<string, object>>();

            foreach (var item in envelope.Signers)
            {
                var signer = new Dictionary<string, object>
                {
                    { "name", item.Name},
                    { "email", item.Email},
                    { "phoneNumber", item.PhoneNumber},
                    { "username", item.Username},
                    { "signerStatus", item.SignerStatus},
                    { "orderSign", item.OrderSign},
                    { "discriminator", item.Discriminator},
                    { "signerType", SistemaHelpers.GetValorStatus(item.SignerType)},           //Obrigatório
                    { "tokenType", SistemaHelpers.GetValorStatus(item.TokenType)},             //Obrigatório
                    { "askGeolocation", SistemaHelpers.GetValorStatus(item.AskGeolocation)},   //Obrigatório
                    { "digitalCertificate", SistemaHelpers.GetValorStatus(item.DigitalCertificationType)},
                    { "signStatus", SistemaHelpers.GetValorStatus(item.Status)},
                    { "communicationChannel", item.CommunicationChannel },                     //Obrigatório

                };
                lstArraySigners.Add(signer);
            }

            // Permission type and subject are sent as text, and a null Subject throws when
            // ToString is called.
            var permission = new List<Dictionary<string, object>>() { };

            foreach (var item in envelope.Permissions)
            {
                var arrayPermissions = new Dictionary<string, object>
                {
                    { "type", item.Type.ToString()},
                    { "subject", item.Subject.ToString()},
                    { "isUserBlocked", item.IsUserBlocked}
                };
                permission.Add(arrayPermissions);
            }

            // The days, view flag and connectors come from the envelope filled in CriarEnvelope
            // after its caps and defaults were applied.
            var createEnvelope = new Dictionary<string, object>
            {
                { "envelopeDraftId", string.Empty},
                { "name", envelope.Name },
                { "instructionsToSigner", envelope.InstructionsToSigner},
                { "documentsVersions", envelope.DocumentsVersions},
                { "daysToNotify", envelope.DaysToNotify},
                { "daysToExpire", envelope.DaysToExpire},
                { "mandatoryView", envelope.MandatoryView },
                { "askGeolocation", SistemaHelpers.GetValorStatus(envelope.AskGeolocation)}, //Obrigatório
                { "signers", lstArraySigners },
                { "sendEmail", envelope.SendEmail },
                { "notifyUser", envelope.NotifyUser },
                { "conectors", envelope.Conectors },
                { "permissions", permission },
            };

            request.AddValorDefault(createEnvelope);

            return request;
        }

        /// <summary>
        /// Cria o método que será chamado na API para criar um Envelope
        /// na SeniorX Sign.
        /// </summary>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoCriarEnvelope()
        {
            var uriApiNovoEnvelope = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_SaveEnvelope);

            var apiMethod = new ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, uriApiNovoEnvelope.AbsoluteUri)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria o método que será chamado na API para gerar o URL de assinatura de um envelope
        /// </summary>
        /// <returns></returns>
        private ApiMethodRoute CreateApiMetodoGerarUrlAssinatura()
        {
            // The signing-link call is a POST whose body holds the envelope id and the signer's
            // email.
            var uriApiMetodoGerarUrlAssinatura = new Uri(new Uri(Constantes.URL_Platform), Constantes.URL_GenerateUrlToSign);

            var apiMethod = new ApiMethodRoute(TipoMetodo.POST, TipoContent.JSON, uriApiMetodoGerarUrlAssinatura.AbsoluteUri)
            {
                HeaderParameter = { { Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, Acesso.TokenAutorizacaoFormatado } }
            };

            return apiMethod;
        }

        /// <summary>
        /// Cria os parâmetros necessários para gerar o URL de assinatura de um envelope
        /// </summary>
        /// <param name="envelopeId"></param>
        /// <param name="email"></param>
        /// <returns></returns>
        private ApiRequest CreateApiParametrosGerarUrlAssinatura(string envelopeId, string email)
        {
            var request = new ApiRequest();

            var generateUrl = new EnvelopeGenerateUrlToSign()
            {
                EnvelopeId = envelopeId,
                Email = email
            };

            request.AddObjectJson(generateUrl);

            return request;
        }
        #endregion

        /// <summary>
        /// Faz login na SeniorX Sign, caso já tenha feito o login e o Token ainda
        /// tenha validade, ele não realiza novo login.
        /// </summary>
        public bool LoginRealizado()
        {
            // Returns true when a token exists and is still valid, or was renewed by
            // ObterTokenAcesso. A missing or empty token returns false without asking for one,
            // because a token is requested only once the current one has expired.
            try
            {
                //Consulta a url e o usuario.
                var configs = Configuracao.ConsultarConfiguracao();

                // Without any settings the method returns false without raising an event.
                if (configs == null || configs.Count == 0)
                {
                    return false;
                }

                //Se o objeto do Acesso estiver nulo, entra...
                if (Acesso == null || string.IsNullOrEmpty(Acesso.TokenAutorizacaoFormatado))
                {
                    return false;
                }

                //se o Token é valido, não precisa fazer um novo login.
                if (Acesso.Expirou())
                {
                    // Username and password come from the settings; if either key is missing,
                    // reading Valor_intc throws, and the catch reports the message and returns
                    // false.
                    Acesso.ObterTokenAcesso(configs.FirstOrDefault(x => x.Configuracao_intc.Equals(Constantes.KEY_Username)).Valor_intc,
                    configs.FirstOrDefault(x => x.Configuracao_intc.Equals(Constantes.KEY_Password)).Valor_intc);
                }

                return true;
            }
            catch (Exception ex)
            {
                // Unlike the callers' catches, the raw exception message is sent without a prefix.
                OnExecutando(false, ex.Message);
                return false;
            }
        }

        /// <summary>
        /// Uploads one document in four steps: asks for an upload URL, PUTs the bytes, creates the
        /// document from the uploaded file, then waits one second and reads its id from the ticket
        /// status. It returns that id, or an empty string on failure.
        /// </summary>
        private string SalvarDocumentoNoGED(byte[] documento, 
                                            string nomeDocumento, 
                                            string titulo, 
                                            string descricao, 
                                            string caminho, 
                                            string autor,
                                            List<DocumentPermission> permissoes = null)
        {
            // The default grants EDIT to the configured username, and it is read before the login
            // check, so a missing setting throws outside the try.
            if (permissoes == null)
            {
                permissoes = new List<DocumentPermission>()
                {
                    new DocumentPermission()
                    {
                        SubjectType = SubjectType.USER,
                        PermissionType = PermissionType.EDIT,
                        SubjectName = Configuracao.ConsultarConfiguracao().FirstOrDefault(x => x.Configuracao_intc == Constantes.KEY_Username).Valor_intc
                    }
                };
            }

            try
            {
                //faz login na seniorX Sign caso não tenha realizado.
                if (!LoginRealizado())
                {
                    return string.Empty;
                }

                //cria o metodo que será chamado para Referenciar o upload a ser criado.
                var metodoApiNovoUpload = CreateApiMetodoNovoUpload(nomeDocumento);
                var respostaNovoUploadUrl = ExecutarRequest(metodoApiNovoUpload);


                // resposta esperada 200 significa que foi referenciado o Upload, caso
                // ocorra erros o Urlc inválido retorna um erro 400.
                if (respostaNovoUploadUrl.StatusCode == System.Net.HttpStatusCode.OK)
                {
                    var objNovoUploadUrl = respostaNovoUploadUrl.DeserializarResposta<RequestUpload>();

                    //cria o metodo que irá realizar o upload utilizando a Url de Upload retornada no método anterior
                    //efetua o upload do arquivo em PDF.
                    var metodoApiAWSUpload = CreateApiMetodoAWSUpload(objNovoUploadUrl.UploadUrl);

                    // The bytes are attached as a binary part named "file" with a PDF content type
                    // before the PUT is sent.
                    metodoApiAWSUpload.ArquivosParameter.AddBinary("file", documento, nomeDocumento, "application/pdf");
                    respostaNovoUploadUrl = ExecutarRequest(metodoApiAWSUpload);

                    // caso o upload aconteça, o retorno é igua a 200.
                    if (respostaNovoUploadUrl.StatusCode == System.Net.HttpStatusCode.OK)
                    {
                        //cria o metodo para criar um documento na SeniorX Sign.
                        var metodoApiCriarDocumento = CreateApiMetodoNovoDocumento();

                        //cria o objeto com os parametros válidos para a criação do documento na SeniorX Sign.
                        var parametrosApiNovoDocumento = CreateApiParametrosNovoDocumento(objNovoUploadUrl.FileUrl, nomeDocumento, titulo, descricao, caminho, autor, permissoes);

                        respostaNovoUploadUrl = ExecutarRequest(metodoApiCriarDocumento, parametrosApiNovoDocumento);

                        // caso o processo seja criado, ele irá efetuar a iniciar o processo de procesamento no backgroud
                        //do documento utilizando um 'ticket'.
                        if (respostaNovoUploadUrl.StatusCode == System.Net.HttpStatusCode.OK)
                        {
                            var objNewDocument = respostaNovoUploadUrl.DeserializarResposta<NewDocumentTicket>();

                            //efetua o criação da URL com o ticket, para consultar o documento na plataforma.
                            var metodoApiNovoDocumentoStatus = CreateApiMetodoNovoDocumentoStatus(objNewDocument.Ticket);
                            // There is a single fixed one-second pause and one status query; a
                            // non-OK answer falls through to an empty return with no event.
                            Thread.Sleep(1000);

                            respostaNovoUploadUrl = ExecutarRequest(metodoApiNovoDocumentoStatus);

                            if (respostaNovoUploadUrl.StatusCode == System.Net.HttpStatusCode.OK)
                            {
                                // The document id comes from the ticket status response, not from
                                // the create response.
                                return respostaNovoUploadUrl.DeserializarResposta<NewDocumentInfo>().DocumentId;
                            }
                        }

                        else
                        {
                            throw new Exception("Não foi possível realizar o upload do documento no GED. [" +
                                               respostaNovoUploadUrl.Resposta + "]");
                        }
                    }
                    else
                    {
                        throw new Exception("Não foi possível realizar o upload do documento no serviço da Amazon. [" +
                                               respostaNovoUploadUrl.Resposta + "]");
                    }

                }
                else
                {
                    throw new Exception($"Não foi possível gerar a Url de Upload. [{respostaNovoUploadUrl.Resposta}]");
                }
            }
            catch (Exception ex)
            {
                OnExecutando(false, $"Não foi possível concluir o processo. A SeniorX Sign retornou o seguinte erro:\n{ex.Message}");
            }

            // An empty string means failure. CriarEnvelope stops without creating the envelope
            // when it receives it.
            return string.Empty;
        }

        /// <summary>
        /// Converte o repositório de pessoas para o pessoas válidas da SeniorX Sign.
        /// </summary>
        /// <param name="pessoas"></param>
        /// <returns></returns>
        private List<Signer> ConvertRepositorioPessoasToSeniorXSign(List<IEnvelopesAssinaturas> pessoas, 
                                                                    AskGeolocationType geolocalizacao, 
                                                                    DigitalCertificationType digitalCertificationType,
                                                                    object ConfigsProcesso = null)
        {

            // Signing order is enforced by default. A "FluxoObrigatorio" value that converts to
            // false, including null, gives every signer order 1.
            var fluxoObrigatorio = true;

            if(ConfigsProcesso != null)
            {
                var prop = ConfigsProcesso.GetType().GetProperty("FluxoObrigatorio");
                if (prop != null)
                {
                    fluxoObrigatorio = Convert.ToBoolean(prop.GetValue(ConfigsProcesso));
                }
            }

            return pessoas.Select(p =>
            {
                var status = SignerStatus.PENDING;

                // Local status 1 to 4 maps to PENDING, SIGNED, DECLINED and EXPIRED; any other
                // value, including 0, maps to FAILED_TO_LOAD.
                switch (p.Status_enva)
                {
                    case 1:
                        status = SignerStatus.PENDING;
                        break;
                    case 2:
                        status = SignerStatus.SIGNED;
                        break;
                    case 3:
                        status = SignerStatus.DECLINED;
                        break;
                    case 4:
                        status = SignerStatus.EXPIRED;
                        break;
                    default:
                        status = SignerStatus.FAILED_TO_LOAD;
                        break;
                }

                SignerType signerType;
                // Action 1 to 4 maps to MANDATORY, RECEIVE_COPY, RECEIVE_COPY_BEFORE_SIGN and
                // PIONEER; any other value falls back to MANDATORY.
                switch (p.AcaoSignatario_enva)
                {
                    case 1:
                        signerType = SignerType.MANDATORY;
                        break;
                    case 2:
                        signerType = SignerType.RECEIVE_COPY;
                        break;
                    case 3:
                        signerType = SignerType.RECEIVE_COPY_BEFORE_SIGN;
                        break;
                    case 4:
                        signerType = SignerType.PIONEER;
                        break;
                    default:
                        signerType = SignerType.MANDATORY;
                        break;
                }

                // Signers are always contacted by email only. Fields not set here, such as
                // PhoneNumber and Username, go into the request body with the default values of
                // Signer.
                return new Signer()
                {
                    Name = p.Nome_enva,
                    OrderSign = fluxoObrigatorio ? p.Ordem_enva : 1,
                    Email = p.Email_enva,
                    Status = status,
                    CommunicationChannel = new CommunicationChannel() { Email = true, Platform = false},
                    SignerType = signerType,
                    AskGeolocation = geolocalizacao,
                    DigitalCertificationType = digitalCertificationType
                };
            }).ToList();
        }

        /// <summary>
        /// Lança o evento de status 
        /// </summary>
        /// <param name="mensagem"></param>
        /// <param name="sucesso"></param>
        /// <returns></returns>
        private void OnExecutando(bool sucesso, string mensagem = "")
        {
            // With no subscribers nothing happens; otherwise the handlers get this instance as
            // sender plus the flag and message.
            Executando?.Invoke(this, new DocumentosDigitaisEventArgs(sucesso, mensagem));
        }
        #endregion

        /// <summary>
        /// Values start at 1, so GERAL is 1, VENDA 2 and so on up to PROCESSOPAGAMENTO at 7.
        /// Integers parsed from "Processo" are cast straight to this enum, so the numbering must
        /// stay as it is.
        /// </summary>
        public enum TipoProcessoIntegrado
        {
            /// <summary>
            /// Each member carries a code and a display label through EnumValue.
            /// </summary>
            [EnumValue("GERAL", "Geral (Obrigatório)")]
            GERAL = 1,
            [EnumValue("VENDA", "Venda")]
            VENDA,
            [EnumValue("CESSAODIREITO", "Cessão de Direito")]
            CESSAODIREITO, // Cessão de Direito
            [EnumValue("DISTRATO", "Distrato")]
            DISTRATO,
            [EnumValue("RENEGOCIACAO", "Renegociação")]
            RENEGOCIACAO, // Renegociação
            [EnumValue("PESSOASFORNECEDORES", "Pessoas/Fornecedores")]
            PESSOASFORNECEDORES, // Pessoas/Fornecedores
            [EnumValue("PROCESSOPAGAMENTO", "Processo de pagamento")]
            PROCESSOPAGAMENTO, // Processo de pagamento
        }
    }
}
