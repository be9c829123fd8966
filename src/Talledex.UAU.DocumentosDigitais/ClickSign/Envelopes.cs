/*
 * Drives a ClickSign signing flow over its REST API and keeps the local envelope, document and
 * signature records in step with it. CriarEnvelope runs a fixed chain: upload each document,
 * register each signer, link every document to every signer, then notify each resulting signature
 * request. The keys each step returns are stored in the public list properties so the next step
 * can read them, and the envelope is written to the database only after all four steps succeed.
 * For webhooks, ValidarIP, ValidarEvento and ValidarHMAC check the sender address, the event name
 * and the body signature, and AtualizarEnvelopeStatus maps the event to a StatusEnvelopes value
 * and updates signer and envelope rows in one unit of work. Cancel and download work per stored
 * document key, and every step reports progress or failure through the Executando event.
 */
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.DocumentosDigitais.ClickSign.Modelos;
using Talledex.UAU.DocumentosDigitais.Repositorios;
using System.Diagnostics;
using System.Security.Cryptography;
using System.Text;
using Newtonsoft.Json;

namespace Talledex.UAU.DocumentosDigitais.ClickSign
{
    /// <summary>
    /// Keeps the keys of a CriarEnvelope run in instance properties that each run resets, so
    /// overlapping calls on one instance would share and overwrite those lists.
    /// </summary>
    public class Envelopes : ApiBase, Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign.IEnvelopes
    {
        /// <summary>
        /// Raised by OnExecutando with a success flag and a user-facing message, once for each
        /// progress report or failure.
        /// </summary>
        public event DocumentosDigitaisEventHandler Executando;

        /// <summary>
        /// Each member's EnumValue carries the ClickSign event name or names as its first argument
        /// and a display label as its second. GetValorStatus reads the names, so both 'close' and
        /// 'auto_close' map to Concluído (2). The numeric values are what is stored, cast to byte,
        /// in Status_env and Status_enva.
        /// </summary>
        public enum StatusEnvelopes
        {
            [EnumValue("upload", "0 - Criado")]
            Criado = 0,
            [EnumValue("sign", "1 - Entregue")]
            Entregue = 1,
            [EnumValue(new[] { "close", "auto_close" }, "2 - Concluído")]
            Concluído = 2,
            [EnumValue("outros", "3 - Recusado")]
            Recusado = 3,
            [EnumValue("cancel", "4 - Cancelado")]
            Cancelado = 4,
        };

        /// <summary>
        /// Passes an empty base address to ApiBase; each route built below carries a URL combined
        /// from the configured base address.
        /// </summary>
        public Envelopes() : base("")
        {
        }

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
        /// Holds the last successful upload response parsed by EnviandoDocumentos; CriarEnvelope
        /// clears it at the start of each run.
        /// </summary>
        public RespostaArquivos RespostaDocumentos { get; set; }

        /// <summary>
        /// Document keys returned by ClickSign, in upload order; VincularSignatarios pairs each of
        /// them with every signer key.
        /// </summary>
        public List<string> keyDocumentos { get; set; }

        /// <summary>
        /// Set by EnviandoDocumentos only after every upload succeeded, then converted and
        /// persisted by CriarEnvelope.
        /// </summary>
        public List<IEnvelopesDocsDto> listDocs { get; set; }

        /// <summary>
        /// Set by EnviandoSignatarios only after every signer was registered; it is the caller's
        /// list, holding the same objects updated with the server's name, e-mail and status.
        /// </summary>
        public List<IEnvelopesAssinaturas> ListAssinaturas { get; set; }

        /// <summary>
        /// Signer keys returned by ClickSign, in the order of the signer list; EnviandoSignatarios
        /// creates a new list on each call.
        /// </summary>
        public List<string> keySignatarios { get; set; }

        /// <summary>
        /// One request signature key per document-signer link; filled by VincularSignatarios,
        /// consumed by EnviarEnvelope, and its first entry becomes the envelope's external number.
        /// </summary>
        public List<string> RequestSignatureKey { get; set; }

        /// <summary>
        /// Returns false at the first failing step and true only when the whole chain and the local
        /// save complete. The order is required: linking needs both the document keys and the
        /// signer keys, and notification needs the keys the links return.
        /// </summary>
        public bool CriarEnvelope(List<IEnvelopesDocsDto> documentos, List<IEnvelopesAssinaturas> pessoas, string descricao)
        {
            // Reset before the chain so EnviandoDocumentos and VincularSignatarios append to empty
            // lists; keySignatarios is reset inside EnviandoSignatarios instead.
            RequestSignatureKey = new List<string>();
            keyDocumentos = new List<string>();
            RespostaDocumentos = null;
            var ce = ConfiguracaoAcesso.obterConfiguracoesClickSign();
            // A missing configuration, or any item count other than exactly three, stops the run
            // before any request is sent.
            if (ce == null || ce.ItensConfiguracao.Count != 3)
            {
                return false;
            }
            else if (!EnviandoDocumentos(documentos))
            {
                return false;
            }
            else if (!EnviandoSignatarios(pessoas))
            {
                return false;
            }
            else if (!VincularSignatarios(keyDocumentos, keySignatarios, descricao))
            {
                return false;
            }
            else if (!EnviarEnvelope(RequestSignatureKey))
            {
                return false;
            }
            // The local envelope is created only after every remote step succeeded, with
            // RequestSignatureKey[0] as its external number and status Entregue (1);
            // AtualizarEnvelopeStatus later finds it through a signer's request_signature_key.
            Talledex.UAU.Dal.Interfaces.Entity.IEnvelopes envelopes = null;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                envelopes = uow.NewService<IDocumentosEnvelopesService>().EnvelopesCreateNew(ce.ConfiguracaoClickSign.Num_int, descricao, RequestSignatureKey[0], (byte)StatusEnvelopes.Entregue, null);
            }
            // Saves the uploaded documents, each converted with GetDocsInfo, and the registered
            // signers under the envelope created above, outside that unit of work.
            EnvelopesRepository.GravarEnvelopeAssinaturaDocumentos(IntegracaoTipos.GetNome_int().ClickSign, envelopes, ConverterDocumentos(listDocs), ListAssinaturas.ToArray());
            OnExecutando(true, "Envio finalizado.");
            return true;
        }
        
        /// <summary>
        /// Takes the webhook body as JSON plus the event name. Returns false when the body does not
        /// deserialise or lists no signers; otherwise returns true, even when no row changed.
        /// </summary>
        public bool AtualizarEnvelopeStatus(string classeSerializavel, string evento)
        {
            var data = JsonDeserializar<RespostaWebhook>(classeSerializavel);
            if (data == null)
                return false;

            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var integracaoNome = IntegracaoTipos.GetNome_int().ClickSign;
                var integracaoBase = uow.NewService<IDocumentosDigitaisService>().ConsultarUltimaIntegracaoCadastrada(integracaoNome);
                var docsEnv = new List<IEnvelopesAssinaturas>();
                var iP = uow.NewService<IDocumentosEnvelopesService>();

                if (data.document.signers.Count == 0)
                    return false;

                // Looks the envelope up by the first signer's request signature key. When that
                // misses, the body's document key leads to the envelope number of the stored
                // document, and 0 is used when no document matches.
                var envelopesInfo = iP.ConsultarEnvelopePorNumeroExterno(data.document.signers[0].request_signature_key);
                if (envelopesInfo == null)
                {
                    envelopesInfo = iP.CreateNewEnvelopes();
                    var numEnv = iP.infoEnvelopesDocsParametroExterno(integracaoNome, data.document.key)?.NumEnv_envd;
                    envelopesInfo = iP.ConsultarEnvelopePorNum_env(numEnv.GetValueOrDefault());
                }
                // Starts from the event passed in; the loop below replaces it with the event name
                // inside the body whenever the body's document key matches a stored document. An
                // unmapped name such as 'deadline' gives -1, which leaves every status untouched.
                var status = GetValorStatus(evento);

                // All lookups above run before Begin; every status write below happens between
                // Begin and Commit.
                uow.Begin(); 

                if (data.document.signers.Count > 0)
                {
                    // Reads every document of the envelope, keeping only rows whose envelope
                    // number matches the envelope found above.
                    var envelopesDocs = iP.ConsultarDocumentos(envelopesInfo.Num_env).Where(x => x.NumEnv_envd == envelopesInfo.Num_env).ToArray();
                    foreach (var itemEnvelopesDocs in envelopesDocs)
                    {
                        var assinantes = iP.ConsultarAssinaturas(itemEnvelopesDocs.Num_envd).ToArray();
                        // docsEnv gathers every signature row of every document in the envelope
                        // and feeds the all-cancelled check after the loop.
                        docsEnv.AddRange(assinantes);
                        foreach (var item in data.document.signers)
                        {
                            // Only the stored document whose external key equals the body's
                            // document key gets its signers updated; the other documents only
                            // contribute their rows to docsEnv.
                            if (data.document.key.Equals(itemEnvelopesDocs.ParametroExterno_envd))
                            {

                                status = GetValorStatus(data.evento.name);
                                // Signers are matched by e-mail ignoring case; a signer not found,
                                // an unmapped status (-1) or an unchanged status causes no write.
                                var signatarioInfo = assinantes.Where(x => x.Email_enva.ToLower() == item.email.ToLower()).FirstOrDefault();
                                if (signatarioInfo != null && status > -1 && signatarioInfo.Status_enva != status)
                                {
                                    signatarioInfo.Status_enva = (byte)status;
                                    iP.AlterarAssinaturas(signatarioInfo);
                                }
                            }
                        }
                    }
                }

                // A status of -1 skips the envelope update entirely, but the unit of work is still
                // committed.
                if (status > -1)
                {
                    // A changed status other than Cancelado is written straight to the envelope.
                    // Cancelado (4), or an unchanged status, goes to the next branch, which writes
                    // only when every collected signature row is cancelled: 3 rows with 2
                    // cancelled keeps the envelope status, 3 of 3 sets it to 4. With no rows at
                    // all both counts are 0, so that branch also writes.
                    if ((envelopesInfo.Status_env != status) && status != (int)StatusEnvelopes.Cancelado)
                    {
                        envelopesInfo.Status_env = (byte)status;
                        iP.AlterarEnvelope(envelopesInfo);
                    }
                    else if ((docsEnv.Where(x => x.Status_enva == (int)StatusEnvelopes.Cancelado).ToArray().Length == docsEnv.Count))
                    {
                        envelopesInfo.Status_env = (byte)status;
                        iP.AlterarEnvelope(envelopesInfo);
                    }
                }
                uow.Commit();
            }
            return true;
        }

        /// <summary>
        /// Returns true only when requestHmac, with every 'sha256=' removed, equals the lowercase
        /// hex HMAC-SHA256 of body under the configured HMAC key. A null or empty header returns
        /// false, while missing configuration throws.
        /// </summary>
        public bool ValidarHMAC(string body, string requestHmac)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var integracaoNome = IntegracaoTipos.GetNome_int().ClickSign;
                var integracaoDocumentos = uow.NewService<IDocumentosDigitaisService>();
                var integracaoBase = integracaoDocumentos.ConsultarUltimaIntegracaoCadastrada(integracaoNome);

                // The last registered ClickSign integration must exist, because its Num_int
                // selects the configuration items read here.
                var itensConfiguracao = integracaoDocumentos.ConsultarConfiguracao(integracaoBase.Num_int).ToList();
                var hmacConfig = itensConfiguracao.Where(x => x.Configuracao_intc == "HMAC").FirstOrDefault();

                // The empty-configuration check comes after the HMAC lookup, which simply returns
                // null on an empty list.
                if (itensConfiguracao.Count == 0)
                {
                    throw new Exception("Sem configuração definida para ClickSign!");
                }

                if (string.IsNullOrEmpty(hmacConfig?.Valor_intc))
                { 
                    throw new ArgumentNullException("A chave HMAC não foi informada!");
                }

                var hmac = GenerateHmacSignature(body, hmacConfig.Valor_intc);
                // The comparison is ordinal string equality, so a header with uppercase hex digits
                // does not match.
                return !string.IsNullOrEmpty(requestHmac) && (requestHmac.Replace("sha256=", "") == hmac);
            }
        } 

        /// <summary>
        /// Uses the UTF-8 bytes of key as the HMAC-SHA256 key and hashes the UTF-8 bytes of value,
        /// whatever the local variable names suggest. The 32-byte hash becomes 64 lowercase hex
        /// characters: BitConverter yields pairs joined by dashes, such as 'A1-0F', the dashes are
        /// removed and the text lowered.
        /// </summary>
        public static string GenerateHmacSignature(string value, string key)
        {
            var encoding = new UTF8Encoding();

            byte[] keyByte = encoding.GetBytes(value);
            byte[] messageBytes = encoding.GetBytes(key);

            byte[] hashmessage = null;
            using (var hmacsha256 = new HMACSHA256(messageBytes))
            {
                hashmessage = hmacsha256.ComputeHash(keyByte);
            }

            return BitConverter.ToString(hashmessage).Replace("-", string.Empty).ToLower();
        }

        /// <summary>
        /// Accepts only an exact string match with one of the two listed addresses; null or empty
        /// returns false, and the input is not trimmed or normalised.
        /// </summary>
        public bool ValidarIP(string requestIP)
        {
            ArrayList ipPermitidos = new ArrayList { "54.210.30.253", "34.204.113.69" };
            return (!string.IsNullOrEmpty(requestIP) && ipPermitidos.Contains(requestIP));
        }

        /// <summary>
        /// Accepts only the five listed names, compared case-sensitively. 'deadline' passes here
        /// but has no StatusEnvelopes mapping, so AtualizarEnvelopeStatus treats it as -1.
        /// </summary>
        public bool ValidarEvento(string evento)
        {
            ArrayList eventosPermitidos = new ArrayList { "sign", "close", "auto_close", "deadline", "cancel" };
            return (!string.IsNullOrEmpty(evento) && eventosPermitidos.Contains(evento));
        }

        /// <summary>
        /// Rebuilds the name-to-value table on every call from the EnumValue attributes,
        /// lower-casing each name so the lookup ignores case; for a name shared by two members the
        /// first one enumerated wins. Examples: 'SIGN' gives 1, 'auto_close' gives 2, 'deadline'
        /// gives -1. A null status throws on ToLower.
        /// </summary>
        public int GetValorStatus(string status)
        {
            Dictionary<string, int> Valores = new Dictionary<string, int>();
            foreach (var value in ((StatusEnvelopes[])Enum.GetValues(typeof(StatusEnvelopes))))
            {
                EnumValueAttribute attr = Values.GetAttribute<EnumValueAttribute>(value);
                if (attr != null)
                {
                    int valor = Convert.ToInt32(value);
                    foreach (var item in attr.Valores)
                    {
                        if (!Valores.ContainsKey(item.ToLower()))
                        {
                            Valores.Add(item.ToLower(), valor);
                        }
                    }
                }
            }

            return (Valores.ContainsKey(status.ToLower())) ? Valores[status.ToLower()] : -1;
        }

        /// <summary>
        /// Maps each DTO to its entity form, keeping the list order.
        /// </summary>
        private IEnvelopesDocs[] ConverterDocumentos(List<IEnvelopesDocsDto> origem)
        {
            return origem.Select(x => x.GetDocsInfo()).ToArray();
        }

        /// <summary>
        /// Builds the upload body from the document path and its Base64 content.
        /// </summary>
        private PayloadDocumentos CreateNewPayloadDocumentos(string Documento, string Documento_Base64)
        {
            var payloadDocumentos = new PayloadDocumentos();
            var signerDocumento = new SignerDocumentos();
            signerDocumento.path = Documento;
            signerDocumento.content_base64 = Documento_Base64;
            payloadDocumentos.document = signerDocumento;

            return payloadDocumentos;
        }

        /// <summary>
        /// Builds the document upload POST route. Configuration is queried again on each call, and
        /// the access token is appended to the endpoint path.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoEnviarDocumentos()
        {
            IIntegracaoConfig[] itensConfiguracao = null;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var integracaoNome = IntegracaoTipos.GetNome_int().ClickSign;
                var integracaoDocumentos = uow.NewService<IDocumentosDigitaisService>();
                var integracaoBase = integracaoDocumentos.ConsultarUltimaIntegracaoCadastrada(integracaoNome);

                itensConfiguracao = integracaoDocumentos.ConsultarConfiguracao(integracaoBase.Num_int).ToArray();
            }
            // Both the token and the UrlProducao items must exist. The flag value '0' selects the
            // test base URL and any other value the production one, and the chosen URL overwrites
            // Valor_intc on the loaded item.
            var paramToken = itensConfiguracao.Where(x => x.Configuracao_intc == "access_token").FirstOrDefault();
            var paramURLProducao = itensConfiguracao.Where(x => x.Configuracao_intc == "UrlProducao").FirstOrDefault();

            //Alterando configuração da BaseUrl
            if (paramURLProducao.Valor_intc.Equals("0"))
                paramURLProducao.Valor_intc = Constantes.URL_Teste;
            else
                paramURLProducao.Valor_intc = Constantes.URL_Producao;

            var urlPath = SistemaHelpers.UriCombine(paramURLProducao.Valor_intc,
                Constantes.URL_DOCUMENTOS + paramToken.Valor_intc);

            // TimeOut -1 is set only on this route, the one whose body carries the file contents.
            var result = new ApiMethodRoute(TipoMetodo.Post, TipoContent.UrlEncoded, urlPath)
            {
                HeaderParameter =
                {
                    { Constantes.API_HEADER_ContentType, "application/json" }
                },
                TimeOut = -1
            };

            return result;
        }

        /// <summary>
        /// Uploads one document per request, in list order. On success it writes the returned key
        /// into ParametroExterno_envd and a 1-based position into Ordem_envd, so three documents
        /// get 1, 2 and 3. Stops at the first failure, leaving earlier documents already uploaded
        /// and updated.
        /// </summary>
        private bool EnviandoDocumentos(List<IEnvelopesDocsDto> documentos)
        {
            try
            {
                int ordem = 0;
                RespostaError respostaErro;
                for (int i = 0; i < documentos.Count; i++)
                {
                    // The route, and with it the configuration query, is rebuilt for each
                    // document.
                    var method = CreateApiMetodoEnviarDocumentos();

                    var payloadDocumentos = CreateNewPayloadDocumentos(documentos[i].DocumentoFullName_envd, documentos[i].DocumentoBase64_envd);
                    var request = new ApiRequest();
                    request.AddValorDefault(payloadDocumentos);
                    var apiResponse = ExecutarRequest(method, request);

                    if (apiResponse.ExecucaoSucesso)
                    {
                        RespostaDocumentos = apiResponse.DeserializarResposta<RespostaArquivos>();
                        documentos[i].ParametroExterno_envd = RespostaDocumentos.document.key;
                        // Convert.ToByte throws OverflowException past 255 documents; the catch
                        // below turns that into a false result with the exception message.
                        documentos[i].Ordem_envd = Convert.ToByte(++ordem);
                        keyDocumentos.Add(RespostaDocumentos.document.key);
                    }
                    else
                    {
                        // The error body must deserialise with an errors list; when it does not,
                        // the resulting exception is reported by the catch instead.
                        respostaErro = JsonDeserializar<RespostaError>(apiResponse.Resposta);
                        OnExecutando(false, $"Não foi possível enviar o documento {documentos[i].DocumentoFullName_envd}. O servidor da Clicksign retornou a seguinte mensagem:\n{string.Join(",  ", respostaErro.errors)}");
                        return false;
                    }
                }
                // Assigned only when the loop finished, so a partial failure leaves listDocs as it
                // was.
                listDocs = documentos;
            }
            catch (Exception e)
            {
                OnExecutando(false, $"Não foi possível enviar alguns dos documentos. A Clicksign retornou o seguinte erro:\n{e.Message}");
                return false;
            }
            return true;
        }

        /// <summary>
        /// Same configuration and base-URL handling as the upload route, aimed at the signer
        /// endpoint and without a timeout setting.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoEnviarSignatarios()
        {
            IIntegracaoConfig[] itensConfiguracao = null;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var integracaoNome = IntegracaoTipos.GetNome_int().ClickSign;
                var integracaoDocumentos = uow.NewService<IDocumentosDigitaisService>();
                var integracaoBase = integracaoDocumentos.ConsultarUltimaIntegracaoCadastrada(integracaoNome);

                itensConfiguracao = integracaoDocumentos.ConsultarConfiguracao(integracaoBase.Num_int).ToArray();
            }
            var paramToken = itensConfiguracao.Where(x => x.Configuracao_intc == "access_token").FirstOrDefault();
            var paramURLProducao = itensConfiguracao.Where(x => x.Configuracao_intc == "UrlProducao").FirstOrDefault();

            //Alterando configuração da BaseUrl
            if (paramURLProducao.Valor_intc.Equals("0"))
                paramURLProducao.Valor_intc = Constantes.URL_Teste;
            else
                paramURLProducao.Valor_intc = Constantes.URL_Producao;

            var urlPath = SistemaHelpers.UriCombine(paramURLProducao.Valor_intc,
                Constantes.URL_SIGNATARIOS + paramToken.Valor_intc);

            var result = new ApiMethodRoute(TipoMetodo.Post, TipoContent.UrlEncoded, urlPath)
            {
                HeaderParameter =
                {
                    { Constantes.API_HEADER_ContentType, "application/json" }
                }
            };

            return result;
        }
        /// <summary>
        /// Builds a PATCH route with the document key placed in the path between two constant
        /// segments, followed by the access token.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoCancelarEnvelope(string key)
        {
            IIntegracaoConfig[] itensConfiguracao = null;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var integracaoNome = IntegracaoTipos.GetNome_int().ClickSign;
                var integracaoDocumentos = uow.NewService<IDocumentosDigitaisService>();
                var integracaoBase = integracaoDocumentos.ConsultarUltimaIntegracaoCadastrada(integracaoNome);

                itensConfiguracao = integracaoDocumentos.ConsultarConfiguracao(integracaoBase.Num_int).ToArray();
            }
            var paramToken = itensConfiguracao.Where(x => x.Configuracao_intc == "access_token").FirstOrDefault();
            var paramURLProducao = itensConfiguracao.Where(x => x.Configuracao_intc == "UrlProducao").FirstOrDefault();

            //Alterando configuração da BaseUrl
            if (paramURLProducao.Valor_intc.Equals("0"))
                paramURLProducao.Valor_intc = Constantes.URL_Teste;
            else
                paramURLProducao.Valor_intc = Constantes.URL_Producao;

            var urlPath = SistemaHelpers.UriCombine(paramURLProducao.Valor_intc,
                Constantes.URL_CANCELAROUBAIXAR + key + Constantes.URL_CANCELARENVELOPETOKEN + paramToken.Valor_intc);

            var result = new ApiMethodRoute(TipoMetodo.Patch, TipoContent.UrlEncoded, urlPath)
            {
                HeaderParameter =
                {
                    { Constantes.API_HEADER_ContentType, "application/json" }
                }
            };

            return result;
        }
        /// <summary>
        /// Builds a GET route for one document, with the key in the path and the token appended
        /// after URL_Token.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoBaixarDocumentos(string key)
        {
            IIntegracaoConfig[] itensConfiguracao = null;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var integracaoNome = IntegracaoTipos.GetNome_int().ClickSign;
                var integracaoDocumentos = uow.NewService<IDocumentosDigitaisService>();
                var integracaoBase = integracaoDocumentos.ConsultarUltimaIntegracaoCadastrada(integracaoNome);

                itensConfiguracao = integracaoDocumentos.ConsultarConfiguracao(integracaoBase.Num_int).ToArray();
            }
            var paramToken = itensConfiguracao.Where(x => x.Configuracao_intc == "access_token").FirstOrDefault();
            var paramURLProducao = itensConfiguracao.Where(x => x.Configuracao_intc == "UrlProducao").FirstOrDefault();

            //Alterando configuração da BaseUrl
            if (paramURLProducao.Valor_intc.Equals("0"))
                paramURLProducao.Valor_intc = Constantes.URL_Teste;
            else
                paramURLProducao.Valor_intc = Constantes.URL_Producao;

            var urlPath = SistemaHelpers.UriCombine(paramURLProducao.Valor_intc,
                Constantes.URL_CANCELAROUBAIXAR + key + Constantes.URL_Token + paramToken.Valor_intc);

            var result = new ApiMethodRoute(TipoMetodo.Get, TipoContent.UrlEncoded, urlPath)
            {
                HeaderParameter =
                {
                    { Constantes.API_HEADER_ContentType, "application/json" }
                }
            };

            return result;
        }

        /// <summary>
        /// Signer body: authentication and delivery by e-mail with send_email on, and handwritten
        /// signature, documentation and selfie all turned off.
        /// </summary>
        private PayloadAssinatura CreateNewPayloadAssinatura(string nome, string email)
        {
            var payloadAssinatura = new PayloadAssinatura();
            var signerAssinatura = new SignerAssinatura();
            var auths = new List<string>();
            auths.Add("email");
            signerAssinatura.auths = auths.ToArray();
            signerAssinatura.delivery = "email";
            signerAssinatura.email = email;
            signerAssinatura.handwritten_enabled = false;
            signerAssinatura.has_documentation = false;
            signerAssinatura.name = nome;
            signerAssinatura.selfie_enabled = false;
            signerAssinatura.send_email = true;
            payloadAssinatura.signer = signerAssinatura;

            return payloadAssinatura;
        }

        /// <summary>
        /// Registers one signer per request, in list order; a 201 Created status counts as success
        /// even when ExecucaoSucesso is false. keySignatarios is recreated first, so its keys line
        /// up with the order of pessoas.
        /// </summary>
        public bool EnviandoSignatarios(List<IEnvelopesAssinaturas> pessoas)
        {
            try
            {
                RespostaError respostaError;
                keySignatarios = new List<string>();
                for (int i = 0; i < pessoas.Count; i++)
                {
                    var method = CreateApiMetodoEnviarSignatarios();
                    var payloadAssinatura = CreateNewPayloadAssinatura(pessoas[i].Nome_enva, pessoas[i].Email_enva);
                    var request = new ApiRequest();
                    request.AddValorDefault(payloadAssinatura);
                    SetEnderecoBase();
                    var resposta = ExecutarRequest(method, request);

                    if (resposta.ExecucaoSucesso || resposta.StatusCode == System.Net.HttpStatusCode.Created)
                    {
                        var respostaPayload = JsonDeserializar<RespostaPayload>(resposta.Resposta);
                        keySignatarios.Add(respostaPayload.signer.key);
                        // Name and e-mail are replaced by the values the server returned, and
                        // every signer gets status Criado (0) and order 1.
                        pessoas[i].Email_enva = respostaPayload.signer.email;
                        pessoas[i].Nome_enva = respostaPayload.signer.name;
                        pessoas[i].Status_enva = (byte)StatusEnvelopes.Criado; //Status criado
                        pessoas[i].Ordem_enva = 1;
                    }
                    else
                    {
                        respostaError = JsonDeserializar<RespostaError>(resposta.Resposta);
                        OnExecutando(false, $"Não foi possível enviar os signatários. O servidor da Clicksign retornou a seguinte mensagem:\n{string.Join(",  ", respostaError.errors)}");
                        return false;
                    }
                }
                // Assigned only after every signer succeeded; a failure returns before this point.
                ListAssinaturas = pessoas;
            }
            catch (Exception ex)
            {
                OnExecutando(false, $"Não foi possível enviar os signatários. A Clicksign retornou o seguinte erro:\n{ex.Message}");
                return false;
            }
            return true;
        }

        /// <summary>
        /// Builds the POST route for linking a document to a signer.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoVincularSignatarios()
        {
            IIntegracaoConfig[] itensConfiguracao = null;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var integracaoNome = IntegracaoTipos.GetNome_int().ClickSign;
                var integracaoDocumentos = uow.NewService<IDocumentosDigitaisService>();
                var integracaoBase = integracaoDocumentos.ConsultarUltimaIntegracaoCadastrada(integracaoNome);

                itensConfiguracao = integracaoDocumentos.ConsultarConfiguracao(integracaoBase.Num_int).ToArray();
            }
            var paramToken = itensConfiguracao.Where(x => x.Configuracao_intc == "access_token").FirstOrDefault();
            var paramURLProducao = itensConfiguracao.Where(x => x.Configuracao_intc == "UrlProducao").FirstOrDefault();

            //Alterando configuração da BaseUrl
            if (paramURLProducao.Valor_intc.Equals("0"))
                paramURLProducao.Valor_intc = Constantes.URL_Teste;
            else
                paramURLProducao.Valor_intc = Constantes.URL_Producao;

            var urlPath = SistemaHelpers.UriCombine(paramURLProducao.Valor_intc,
                Constantes.URL_VINCULARSIGNATARIOS + paramToken.Valor_intc);

            var result = new ApiMethodRoute(TipoMetodo.Post, TipoContent.UrlEncoded, urlPath)
            {
                HeaderParameter =
                {
                    { Constantes.API_HEADER_ContentType, "application/json" }
                }
            };

            return result;
        }
        
        /// <summary>
        /// Sends one link request per document-signer pair: 2 documents and 3 signers give 6
        /// requests and 6 entries appended to RequestSignatureKey, which must already be a list.
        /// The route is built once for all pairs. There is no try/catch here, so an exception from
        /// a request or from deserialisation propagates to the caller.
        /// </summary>
        public bool VincularSignatarios(List<string> documento, List<string> assinantes, string mensagem)
        {
            RespostaError respostaErro;
            if (documento != null || assinantes != null || !string.IsNullOrEmpty(mensagem))
            {
                var method = CreateApiMetodoVincularSignatarios();
                foreach (string doc in documento)
                {
                    foreach (string assinante in assinantes)
                    {
                        var vinculo = CreateVinculoSignatarios(doc, assinante, mensagem);
                        var request = new ApiRequest();
                        request.AddValorDefault(vinculo);
                        SetEnderecoBase();
                        var response = ExecutarRequest(method, request);
                        if (response.ExecucaoSucesso)
                        {
                            // The link key read here is the value the local envelope and the
                            // webhook lookup rely on.
                            var lista = JsonDeserializar<RespostaVicularSignatarioDocumento>(response.Resposta);
                            RequestSignatureKey.Add(lista.list.request_signature_key);
                        }
                        else
                        {
                            respostaErro = JsonDeserializar<RespostaError>(response.Resposta);
                            OnExecutando(false, $"Não foi possível vincular os signatários. O servidor da Clicksign retornou a seguinte mensagem:\n{string.Join(",  ", respostaErro.errors)}");
                            return false;
                        }
                    }
                }
            }
            else
            {
                return false;
            }
            return true;
        }

        /// <summary>
        /// Link body asking the signer to sign the document, with mensagem as the message shown
        /// with it.
        /// </summary>
        private VincularSignatarioDocumento CreateVinculoSignatarios(string documento, string assinante, string mensagem)
        {
            var vinculo = new VincularSignatarioDocumento();
            var listaVinculo = new ListaSignatarioDocumento();
            listaVinculo.document_key = documento;
            listaVinculo.signer_key = assinante;
            listaVinculo.sign_as = "sign";
            listaVinculo.message = mensagem;
            vinculo.list = listaVinculo;
            return vinculo;
        }

        /// <summary>
        /// Builds the POST route that triggers notification of a signature request.
        /// </summary>
        private ApiMethodRoute CreateApiMetodoEnviarEnvelope()
        {
            IIntegracaoConfig[] itensConfiguracao = null;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var integracaoNome = IntegracaoTipos.GetNome_int().ClickSign;
                var integracaoDocumentos = uow.NewService<IDocumentosDigitaisService>();
                var integracaoBase = integracaoDocumentos.ConsultarUltimaIntegracaoCadastrada(integracaoNome);

                itensConfiguracao = integracaoDocumentos.ConsultarConfiguracao(integracaoBase.Num_int).ToArray();
            }
            var paramToken = itensConfiguracao.Where(x => x.Configuracao_intc == "access_token").FirstOrDefault();
            var paramURLProducao = itensConfiguracao.Where(x => x.Configuracao_intc == "UrlProducao").FirstOrDefault();

            //Alterando configuração da BaseUrl
            if (paramURLProducao.Valor_intc.Equals("0"))
                paramURLProducao.Valor_intc = Constantes.URL_Teste;
            else
                paramURLProducao.Valor_intc = Constantes.URL_Producao;

            var urlPath = SistemaHelpers.UriCombine(paramURLProducao.Valor_intc,
                Constantes.URL_ENVIARENVELOPE + paramToken.Valor_intc);

            var result = new ApiMethodRoute(TipoMetodo.Post, TipoContent.UrlEncoded, urlPath)
            {
                HeaderParameter =
                {
                    { Constantes.API_HEADER_ContentType, "application/json" }
                }
            };

            return result;
        }

        /// <summary>
        /// Posts one notification per request signature key; success means ExecucaoSucesso or 201
        /// Created. Stops at the first failure, so keys earlier in the list have already been
        /// notified.
        /// </summary>
        public bool EnviarEnvelope(List<string> values)
        {
            try
            {
                RespostaError respostaError;
                foreach (string value in values)
                {
                    PayloadEnviarEnvelope payload = new PayloadEnviarEnvelope();
                    var method = CreateApiMetodoEnviarEnvelope();
                    payload.request_signature_key = value;
                    var enviarEnvelope = payload;
                    var request = new ApiRequest();
                    request.AddValorDefault(enviarEnvelope);
                    SetEnderecoBase();
                    var response = ExecutarRequest(method, request);
                    if (!(response.ExecucaoSucesso || response.StatusCode == System.Net.HttpStatusCode.Created))
                    {
                        respostaError = JsonDeserializar<RespostaError>(response.Resposta);
                        OnExecutando(false, $"Não foi possível enviar documentos para os signatários por e-mail. O servidor da Clicksign retornou a seguinte mensagem:\n{string.Join(",  ", respostaError.errors)}");
                        return false;
                    }
                }
            }
            catch (Exception e)
            {
                OnExecutando(false, $"Não foi possível enviar documentos para os signatários por e-mail. A Clicksign retornou o seguinte erro:\n{e.Message}");
                return false;
            }
            return true;
        }

        /// <summary>
        /// True only for an absolute http or https URL; null, relative and other schemes are
        /// rejected before the address is handed to the shell.
        /// </summary>
        private static bool UrlDownloadValida(string url)
        {
            Uri uri;
            return Uri.TryCreate(url, UriKind.Absolute, out uri)
                && (uri.Scheme == Uri.UriSchemeHttps || uri.Scheme == Uri.UriSchemeHttp);
        }

        /// <summary>
        /// Does nothing when no handler is attached.
        /// </summary>
        private void OnExecutando(bool sucesso, string mensagem = "")
        {
            Executando?.Invoke(this, new DocumentosDigitaisEventArgs(sucesso, mensagem));
        }

        /// <summary>
        /// Asks the envelope service for a blank document DTO for the caller to fill before
        /// CriarEnvelope.
        /// </summary>
        public IEnvelopesDocsDto CreateNewEnvelopesDocsDto()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IDocumentosEnvelopesService>().CreateNewEnvelopesDocsDto();
            }
        }
        /// <summary>
        /// Asks the envelope service for a blank signature object for the caller to fill before
        /// CriarEnvelope.
        /// </summary>
        public IEnvelopesAssinaturas CreateNewEnvelopesAssinaturas()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return uow.NewService<IDocumentosEnvelopesService>().CreateNewEnvelopesAssinaturas();
            }
        }

        public string NomeIntegracao
        {
            get
            {
                return IntegracaoTipos.GetNome_int().ClickSign;
            }
        }

        /// <summary>
        /// The three status helpers below only delegate to SistemaHelpers with StatusEnvelopes as
        /// the enum.
        /// </summary>
        public string GetDescricaoStatusClickSign(StatusEnvelopes status)
        {
            return SistemaHelpers.GetDescricaoStatus(status);
        }

        public string GetValorStatusClickSign(StatusEnvelopes status)
        {
            return SistemaHelpers.GetValorStatus(status);
        }

        public string GetDescricaoStatus(string status)
        {
            return SistemaHelpers.GetDescricaoStatusString<StatusEnvelopes>(status);
        }

        /// <summary>
        /// Works in two passes. It first checks the signatures of every document and refuses the
        /// whole request if any signer has a status other than Criado (0) or Entregue (1), so
        /// nothing is cancelled once one signer has moved past that stage. Only then does it send
        /// one PATCH per document; a failing PATCH stops the loop with earlier documents already
        /// cancelled.
        /// </summary>
        public bool CancelandoDocumentos(List<IEnvelopesDocsDto> documentos)
        {
            try
            {
                RespostaError respostaErro;
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var env = uow.NewService<IDocumentosEnvelopesService>();
                    for (int i = 0; i < documentos.Count; i++)
                    {
                        var assinantes = env.ConsultarAssinaturas(documentos[i].Num_envd).ToArray();
                        if (assinantes != null && assinantes.Length > 0)
                        {
                            // Documents without signature rows pass this check.
                            if (assinantes.Where(x => (x.Status_enva != (int)StatusEnvelopes.Criado && x.Status_enva != (int)StatusEnvelopes.Entregue)).ToArray().Length > 0)
                            {
                                OnExecutando(false, $"Não foi possível realizar o processo de cancelamento. Porque um dos documentos do envelope já foi assinado. ");
                                return false;
                            }
                        }
                    }

                    for (int i = 0; i < documentos.Count; i++)
                    {
                        // The stored external key from the upload is the document key in the
                        // cancel path.
                        var method = CreateApiMetodoCancelarEnvelope(documentos[i].ParametroExterno_envd);
                        SetEnderecoBase();
                        var response2 = ExecutarRequest(method);
                        if (response2.ExecucaoSucesso)
                        {
                            if (response2.ExecucaoSucesso)
                            {
                                OnExecutando(true, $"O documento foi cancelado.");
                            }
                        }
                        else
                        {
                            respostaErro = JsonDeserializar<RespostaError>(response2.Resposta);
                            // Only the first entry of the errors list is shown.
                            OnExecutando(false, $"Não foi possível realizar o cancelamento de documentos. O servidor da ClickSign retornou a seguinte mensagem:\n{string.Join(",  ", new string[] { respostaErro.errors[0] })}");
                            return false;
                        }
                    }                    
                }                
            }
            catch (Exception e)
            {
                OnExecutando(false, $"Não foi possível cancelar alguns dos documentos. A Clicksign retornou o seguinte erro:\n{e.Message}");
                return false;
            }
            return true;
        }
        /// <summary>
        /// For each document it fetches the document data and opens a download link through the
        /// system shell: the original file while any signer is still Criado or Entregue, otherwise
        /// the zipped file. Documents with no signature rows get the zipped link. Stops at the
        /// first failed request or invalid URL, after earlier links were already opened.
        /// </summary>
        public bool BaixandoDocumentos(List<IEnvelopesDocsDto> documentos)
        {
            try
            {
                RespostaError respostaErro;
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var env = uow.NewService<IDocumentosEnvelopesService>();
                    for (int i = 0; i < documentos.Count; i++)
                    {
                        // The signature rows are only used to choose which of the two links to
                        // open.
                        var assinantes = env.ConsultarAssinaturas(documentos[i].Num_envd);
                        var method = CreateApiMetodoBaixarDocumentos(documentos[i].ParametroExterno_envd);
                        SetEnderecoBase();
                        var response2 = ExecutarRequest(method, null);
                        if (response2.ExecucaoSucesso)
                        {
                            var respostaDoc = response2.DeserializarResposta<RespostaArquivos>();
                            if (assinantes != null)
                            {
                                if(assinantes.Where(x => (x.Status_enva == (int)StatusEnvelopes.Criado || x.Status_enva == (int)StatusEnvelopes.Entregue)).ToArray().Length > 0)
                                {
                                    if (!UrlDownloadValida(respostaDoc.document.downloads.original_file_url))
                                    {
                                        OnExecutando(false, $"Não foi possível baixar o documento {respostaDoc.document.filename}. O endereço de download retornado pela Clicksign é inválido.");
                                        return false;
                                    }
                                    // UseShellExecute with the 'open' verb hands the URL to the
                                    // default handler for its scheme, such as a browser, instead
                                    // of starting it as a program.
                                    ProcessStartInfo processInfo = new ProcessStartInfo(respostaDoc.document.downloads.original_file_url);
                                    processInfo.UseShellExecute = true;
                                    processInfo.Verb = "open";
                                    OnExecutando(true, $"Baixando o documento {respostaDoc.document.filename}.");
                                    Process.Start(processInfo);
                                    // Skips the zipped-file branch for this document.
                                    continue;
                                }
                            }
                            if (!UrlDownloadValida(respostaDoc.document.downloads.ziped_file_url))
                            {
                                OnExecutando(false, $"Não foi possível baixar o documento {respostaDoc.document.filename}. O endereço de download retornado pela Clicksign é inválido.");
                                return false;
                            }
                            ProcessStartInfo processInfos = new ProcessStartInfo(respostaDoc.document.downloads.ziped_file_url);
                            processInfos.UseShellExecute = true;
                            processInfos.Verb = "open";
                            OnExecutando(true, $"Baixando o documento {respostaDoc.document.filename}.");
                            Process.Start(processInfos);
                        }
                        else
                        {
                            respostaErro = JsonDeserializar<RespostaError>(response2.Resposta);
                            // Only the first entry of the errors list is shown.
                            OnExecutando(false, $"Não foi possível baixar os documentos. O servidor da Clicksign retornou a seguinte mensagem:\n{string.Join(",  ", new string[] { respostaErro.errors[0] })}");
                            return false;
                        }
                    }
                }
            }
            catch (Exception e)
            {
                OnExecutando(false, $"Não foi possível baixar os documentos. A Clicksign retornou o seguinte erro:\n{e.Message}");
                return false;
            }
            return true;
        }

    }
}
