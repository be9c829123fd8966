/*
 * Talks to Santander's boleto collection API over mutual TLS. ConfigurarDadosAutenticacao loads
 * credentials and the A1 certificate into the shared InfoAutenticacao values, and
 * ConfigurarDadosEnvioBoleto maps a generic boleto DTO into the bank's registration payload.
 * Registrar, AlterarDataVencimentoBoleto, BaixarBoleto and ConsultarCobranca then check those
 * values, get a client-credentials token through Autenticar, look up the covenant's workspace and
 * call the bank_slips endpoint. GerarWorkspace and ExcluirWorkspace create and delete that
 * workspace. The _padraoCobranca and certificate fields carry state between calls, so the
 * configuration methods must run before the operations.
 */
using Talledex.UAU.Cobranca.Services.Bibliotecas;
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using RestSharp;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using AutenticacaoSantanderDigital = global::Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Santander.ObjetoDeValor.AutenticacaoSantanderDigital;

namespace Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.Santander
{

    public partial class ServicoSantanderDigital : IServiceFactoryBoletoDigital
    {
        /// <summary>
        /// Charging parameters for the company. ConfigurarDadosEnvioBoleto or
        /// ConfigurarDadosAutenticacao sets this field. It is read by every operation that looks up
        /// the workspace, the covenant (Config01_pcb) or the webhook, so one of those methods must
        /// run first.
        /// </summary>
        private PadraoCobranca _padraoCobranca;
        /// <summary>
        /// Reply of the last bank_slips call sent through _requestHttp. Registrar overwrites it,
        /// and so does each page request in ConsultarCobranca.
        /// </summary>
        private ResultadoServicosWeb _resultadoWeb;
        /// <summary>
        /// Wrapper that sends RestSharp requests with a client certificate. The constructor creates
        /// it once per instance.
        /// </summary>
        private ServicosWebservice _requestHttp;
        /// <summary>
        /// Registration payload. ConfigurarDadosEnvioBoleto builds it and Registrar serializes it.
        /// Its boleto.clientNumber also goes into the name of the saved JSON file.
        /// </summary>
        private SantanderDigitalEmissaoCobranca _boletoCobranca;
        /// <summary>
        /// File name and folder copied from the input item, so that Registrar can save the request
        /// JSON after a successful registration.
        /// </summary>
        private string nomeArquivo;
        private string caminhoArquivo;
        /// <summary>
        /// Client certificate attached to outgoing requests. It starts empty and is replaced
        /// whenever ObterToken, ObterWorkspace, ApagarWorkspace or one of the maintenance and query
        /// methods loads the file again. Registrar therefore sends the one Autenticar loaded just
        /// before it.
        /// </summary>
        X509Certificate2 certificate = new X509Certificate2();

        public ServicoSantanderDigital()
        {
            // Only the HTTP wrapper is created here; payload, charging parameters and credentials
            // all come from the Configurar methods.
            _requestHttp = new ServicosWebservice();
        }

        /// <summary>
        /// Requests a token and stores it with its expiry in InfoAutenticacao. Any exception
        /// becomes Sucesso false with the URL and the message, including a certificate that fails
        /// verification or an HTTP error from ObterToken. Nothing is thrown.
        /// </summary>
        public global::Talledex.UAU.Cobranca.Services.Interfaces.IResultadoBoletoDigital Autenticar()
        {
            // Starts as success, so the catch below is the only path that reports failure.
            IResultadoBoletoDigital auth = new ResultadoBoletoDigital();
            auth.Sucesso = true;
            try
            {
                // The token path is appended to the configured base URL. The same base later
                // prefixes the workspace and bank_slips paths.
                AutenticacaoSantanderDigital token = ObterToken(InfoAutenticacao.UrlAutenticacao + "/auth/oauth/v2/token", InfoAutenticacao.ClientId, InfoAutenticacao.ClientSecret);
                // The expires_in value is a lifetime in seconds and is added to the current local
                // time.
                InfoAutenticacao.DataHoraAutenticacao = DateTime.Now.AddSeconds(token.expires_in);
                // Later requests read this token for their Bearer header, so they depend on a
                // successful Autenticar running first.
                InfoAutenticacao.AccessToken = token.access_token;

            }
            catch (Exception ex)
            {
                auth.Sucesso = false;
                auth.NotificacaoDeErros.Append("Url: " + InfoAutenticacao.UrlAutenticacao);
                auth.NotificacaoDeErros.AppendLine("Erro: " + ex.Message + ".");
                auth.NotificacaoDeErros.AppendLine("Não foi possível autenticar. Verifique as configurações de autenticação no Cadastro de Empresa > Cobrança Bancária.");
                auth.Mensagens.AppendLine(ex.Message);
                auth.msg = $"Erro: {ex.Message}\nNão foi possível autenticar. Verifique as configurações de autenticação no Cadastro de Empresa > Cobrança Bancária.";
            }

            return auth;
        }

        /// <summary>
        /// Maps one generic boleto into _boletoCobranca and remembers its output file. Dates are
        /// formatted yyyy-MM-dd, and amounts use two decimals with a dot through InvariantCulture,
        /// e.g. 1234.5 becomes "1234.50". Any exception is logged and rethrown, such as a null
        /// payer field or an unparseable date, and _boletoCobranca is then left partly filled.
        /// </summary>
        public void ConfigurarDadosEnvioBoleto(IBoletoGenericoDto item)
        {
            try
            {
                _boletoCobranca = new SantanderDigitalEmissaoCobranca();
                // Loads the charging parameters for this company and standard; Config01_pcb,
                // Config02_pcb and BoletoHibrido_pcb below are read from it.
                _padraoCobranca = new PadraoCobranca(item.CodigoEmpresa, item.PadraoCobranca);
                List<string> mensagens = new List<string>();

                _boletoCobranca.boleto = new DTOBoletoSantanderDigital();
                _boletoCobranca.boleto.environment = RetornaAmbiente(_padraoCobranca.ParametroCobranca.Config02_pcb);
                // In the test environment the order number gets a "TST" prefix, e.g. pedidoNumero
                // "123" becomes nsuCode "TST123". Production sends the number unchanged.
                _boletoCobranca.boleto.nsuCode = _boletoCobranca.boleto.environment == "TESTE" ? "TST" + item.pedidoNumero : item.pedidoNumero;
                _boletoCobranca.boleto.nsuDate = DateTime.Now.ToString("yyyy-MM-dd");
                // An empty covenant is set to null, so the serializer in Registrar drops the field
                // instead of sending an empty string.
                if (!string.IsNullOrEmpty(_padraoCobranca.ParametroCobranca.Config01_pcb))
                {
                    _boletoCobranca.boleto.covenantCode = _padraoCobranca.ParametroCobranca.Config01_pcb.ToString();
                }
                else
                {
                    _boletoCobranca.boleto.covenantCode = null;
                }

                // bankNumber comes from nosso_numero, while clientNumber and participantCode both
                // take seuNumero.
                _boletoCobranca.boleto.bankNumber = item.nosso_numero;
                _boletoCobranca.boleto.clientNumber = item.seuNumero;
                _boletoCobranca.boleto.dueDate = item.Vencimento.ToString("yyyy-MM-dd");
                _boletoCobranca.boleto.issueDate = Convert.ToDateTime(item.data_de_emissao).ToString("yyyy-MM-dd");
                _boletoCobranca.boleto.nominalValue = item.Valor.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture);
                _boletoCobranca.boleto.participantCode = item.seuNumero;

                _boletoCobranca.boleto.payer = new DTOBoletoSantanderDigital.DTOPagadorSantanderDigital();
                // Text fields are cut to fixed lengths: name and address to 40, neighborhood to 30
                // and city to 20 characters. For example, a 45-character name keeps its first 40.
                // A null value throws here, and the catch rethrows it.
                _boletoCobranca.boleto.payer.name = item.Pagador.Nome.Length > 40 ? item.Pagador.Nome.Substring(0, 40) : item.Pagador.Nome;
                // TipoPessoa 0 maps to CPF and any other number maps to CNPJ. A non-numeric value
                // makes Convert.ToInt32 throw.
                _boletoCobranca.boleto.payer.documentType = Convert.ToInt32(item.Pagador.TipoPessoa) == 0 ? "CPF" : "CNPJ";
                _boletoCobranca.boleto.payer.documentNumber = item.Pagador.CpfCnpj;
                _boletoCobranca.boleto.payer.address = item.Pagador.Endereco.Length > 40 ? item.Pagador.Endereco.Substring(0, 40) : item.Pagador.Endereco;
                _boletoCobranca.boleto.payer.neighborhood = item.Pagador.Bairro.Length > 30 ? item.Pagador.Bairro.Substring(0, 30) : item.Pagador.Bairro;
                _boletoCobranca.boleto.payer.city = item.Pagador.Cidade.Length > 20 ? item.Pagador.Cidade.Substring(0, 20) : item.Pagador.Cidade;
                _boletoCobranca.boleto.payer.state = item.Pagador.Uf;
                // Inserts the hyphen after the fifth character, e.g. "01310100" becomes
                // "01310-100". A CEP shorter than five characters throws.
                _boletoCobranca.boleto.payer.zipCode = item.Pagador.Cep.Insert(5, "-");

                _boletoCobranca.boleto.documentKind = RetornaEspecieDocumento(Convert.ToInt32(item.Especie));

                // A positive discount becomes a fixed-value discount valid until desconto_1_ate.
                // Zero or a negative value sends type ISENTO with no amount.
                if (item.Desconto > 0)
                {
                    _boletoCobranca.boleto.discount = new DTOBoletoSantanderDigital.DTODescontoSantanderDigital();
                    _boletoCobranca.boleto.discount.type = "VALOR_DATA_FIXA";
                    _boletoCobranca.boleto.discount.discountOne = new DTOBoletoSantanderDigital.DTOParamDescontoSantanderDigital();
                    _boletoCobranca.boleto.discount.discountOne.value = item.Desconto.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture);
                    _boletoCobranca.boleto.discount.discountOne.limitDate = Convert.ToDateTime(item.desconto_1_ate).ToString("yyyy-MM-dd");
                }
                else
                {
                    _boletoCobranca.boleto.discount = new DTOBoletoSantanderDigital.DTODescontoSantanderDigital()
                    {
                        type = "ISENTO"
                    };
                }

                // Fine and interest are set only when positive; otherwise they stay null and are
                // left out of the serialized JSON. fineQuantityDays takes tipo_de_multa as text.
                if (item.Multa > 0)
                {
                    _boletoCobranca.boleto.finePercentage = item.Multa.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture);
                    _boletoCobranca.boleto.fineQuantityDays = item.tipo_de_multa.ToString();
                }

                if (item.Juros > 0)
                {
                    _boletoCobranca.boleto.interestPercentage = item.Juros.ToString("0.00", System.Globalization.CultureInfo.InvariantCulture);
                }

                _boletoCobranca.boleto.protestType = RetornaTipoProtesto(Convert.ToInt32(item.codigoProtesto));
                // Protest days are sent only for DIAS_CORRIDOS and DIAS_UTEIS (codes 2 and 3). For
                // SEM_PROTESTO and CADASTRO_CONVENIO the value is null and is omitted.
                _boletoCobranca.boleto.protestQuantityDays = RetornaTipoProtesto(Convert.ToInt32(item.codigoProtesto)) == "DIAS_CORRIDOS" || RetornaTipoProtesto(Convert.ToInt32(item.codigoProtesto)) == "DIAS_UTEIS" ? item.numeroDiasProtesto.ToString() : null;
                // writeOffQuantityDays is always sent, even when numeroDiasNegativacao is zero.
                _boletoCobranca.boleto.writeOffQuantityDays = item.numeroDiasNegativacao.ToString();
                _boletoCobranca.boleto.paymentType = "REGISTRO";

                // With the hybrid option on, a key block is added: criterioDias picks the key type
                // through RetornaTipoChave, and descricao is sent as dictKey.
                if (_padraoCobranca.ParametroCobranca.BoletoHibrido_pcb)
                {
                    _boletoCobranca.boleto.key = new DTOBoletoSantanderDigital.DTOChaveSantanderDigital();
                    _boletoCobranca.boleto.key.type = RetornaTipoChave(item.criterioDias);
                    _boletoCobranca.boleto.key.dictKey = item.descricao;
                }

                // Only the single additional instruction is sent. When it is empty, messages stays
                // null and is omitted.
                if (!string.IsNullOrEmpty(item.instrucaoAdicional))
                {
                    mensagens.Add(item.instrucaoAdicional);
                    _boletoCobranca.boleto.messages = mensagens;
                }

                // Kept in fields because the file is written later, in Registrar, and only after
                // the bank accepts the slip.
                nomeArquivo = item.Arquivo.Nome;
                caminhoArquivo = item.Arquivo.Caminho;
            }
            catch (Exception)
            {
                UAULogger.LogError("Erro no preenchimento do objeto do DTO de boleto.");
                throw;
            }
        }

        /// <summary>
        /// Maps "1" to "4" to CPF, CNPJ, CELULAR and EMAIL. Anything else, including null, gives
        /// EVP.
        /// </summary>
        private string RetornaTipoChave(string ambiente)
        {
            switch (ambiente)
            {
                case "1":
                    return "CPF";
                case "2":
                    return "CNPJ";
                case "3":
                    return "CELULAR";
                case "4":
                    return "EMAIL";
                default:
                    return "EVP";
            }
        }

        /// <summary>
        /// Only "2" selects PRODUCAO. "1", empty, null or any other value falls back to TESTE,
        /// which also adds the TST prefix to nsuCode.
        /// </summary>
        private string RetornaAmbiente(string ambiente)
        {
            switch (ambiente)
            {
                case "1":
                    return "TESTE";
                case "2":
                    return "PRODUCAO";
                default:
                    return "TESTE";
            }
        }

        /// <summary>
        /// Codes 1 to 3 map to explicit protest modes. Any other number, including 0, gives
        /// CADASTRO_CONVENIO.
        /// </summary>
        private string RetornaTipoProtesto(int tipoProtesto)
        {
            switch (tipoProtesto)
            {
                case 1:
                    return "SEM_PROTESTO";
                case 2:
                    return "DIAS_CORRIDOS";
                case 3:
                    return "DIAS_UTEIS";
                default:
                    return "CADASTRO_CONVENIO";
            }
        }

        /// <summary>
        /// Codes 1 to 11 map to named document kinds; any other value, including 0, gives OUTROS.
        /// </summary>
        private string RetornaEspecieDocumento(int numTipo)
        {
            switch (numTipo)
            {
                case 1:
                    return "DUPLICATA_MERCANTIL";
                case 2:
                    return "DUPLICATA_SERVICO";
                case 3:
                    return "NOTA_PROMISSORA";
                case 4:
                    return "NOTA_PROMISSORA_RURAL";
                case 5:
                    return "RECIBO";
                case 6:
                    return "APOLICE_SEGURO";
                case 7:
                    return "BOLETO_CARTAO_CREDITO";
                case 8:
                    return "BOLETO_PROPOSTA";
                case 9:
                    return "BOLETO_DEPOSITO_APORTE";
                case 10:
                    return "CHEQUE";
                case 11:
                    return "NOTA_PROMISSORA_DIRETA";
                default:
                    return "OUTROS";
            }
        }

        /// <summary>
        /// Loads the A1 certificate from the configured file and adds it to the current user's
        /// personal (My) store. Returns null when the path or the password is empty. Throws with the
        /// validity period when the certificate chain does not verify.
        /// </summary>
        public X509Certificate2 ObterCertificadoPasta()
        {
            // Both path and password must be non-empty; otherwise null is returned without opening
            // the store.
            if (!string.IsNullOrEmpty(InfoAutenticacao.PastaCertificadoA1) && !string.IsNullOrEmpty(InfoAutenticacao.SenhaCertificadoA1))
            {
                // Loading and storing happen on every call and before the chain check. A
                // certificate that then fails Verify has still been added to the CurrentUser My
                // store.
                var cert = new X509Certificate2(InfoAutenticacao.PastaCertificadoA1, InfoAutenticacao.SenhaCertificadoA1, X509KeyStorageFlags.PersistKeySet | X509KeyStorageFlags.MachineKeySet | X509KeyStorageFlags.UserKeySet | X509KeyStorageFlags.Exportable);
                var store = new X509Store(StoreName.My, StoreLocation.CurrentUser);
                store.Open(OpenFlags.ReadWrite);
                store.Add(cert);
                store.Close();
                if (cert.Verify())
                {
                    return cert;
                }
                else
                {
                    // The message shows the NotBefore and NotAfter dates and the file path, so an
                    // expired or not-yet-valid certificate can be recognised.
                    throw new Exception($"Não foi encontrado um certificado digital válido para a geração da cobrança. Por favor, verifique o cadastro do certificado no Cadastro da Empresa > Configurações Gerais > aba Integração.\r\nPeriodo de validade do certificado: de {cert.NotBefore} até {cert.NotAfter}. \r\nCertificado: {InfoAutenticacao.PastaCertificadoA1}");
                }
            }
            else
            {
                return null;
            }
        }

        /// <summary>
        /// Checks only ClientId and UrlAutenticacao. A missing secret or certificate is not caught
        /// here and shows up later as an Autenticar failure.
        /// </summary>
        private IResultadoBoletoDigital ValidarParametrosAutenticacao()
        {
            var erros = new ResultadoBoletoDigital() { Sucesso = true };

            if (string.IsNullOrEmpty(InfoAutenticacao.ClientId) || string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao))
            {

                erros.Sucesso = false;
                erros.NotificacaoDeErros.AppendLine("Não foi possível realizar a autenticação do serviço bancário, verifique os parametros de autenticação configurados no padrão de cobrança");
                // Mensagens receives only the first sentence, because it is copied before the URL
                // line is appended to NotificacaoDeErros. msg gets both.
                erros.Mensagens.AppendLine(erros.NotificacaoDeErros.ToString());
                erros.NotificacaoDeErros.AppendLine("Url: " + InfoAutenticacao.UrlAutenticacao);
                erros.msg = erros.NotificacaoDeErros.ToString();
            }

            return erros;
        }

        /// <summary>
        /// Sends the payload built by ConfigurarDadosEnvioBoleto. The steps run in order: parameter
        /// check, Autenticar (which also loads certificate), workspace lookup, then the POST; any
        /// failure returns early. On success the bank's codes are copied into the result and the
        /// request JSON is saved. On an HTTP error, msg carries the bank's reply and the request
        /// JSON. Exceptions are returned as Sucesso false, not thrown.
        /// </summary>
        public IResultadoBoletoDigital Registrar()
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            string jsonBody = string.Empty;
            try
            {
                var validacaoErros = ValidarParametrosAutenticacao();
                if (!validacaoErros.Sucesso)
                    return validacaoErros;

                // The authentication result becomes the returned result, so its messages are kept
                // if the workspace check below also fails.
                resultado = Autenticar();

                // The workspace is found from the covenant, company, bank and account in the
                // charging parameters. An empty string means none is stored for them.
                var workspace = _padraoCobranca.ConsultarWorkspace(
                     convenio: _padraoCobranca.ParametroCobranca.Config01_pcb.ToString(),
                     empresa: _padraoCobranca.ParametroCobranca.Empresa_pcb,
                     banco: _padraoCobranca.ParametroCobranca.BancoCbc_pcb,
                     conta: _padraoCobranca.ParametroCobranca.ContaBanco_pcb);

                if (workspace == "")
                {
                    resultado.Sucesso = false;
                    resultado.msg = "Convênio usado não possui workspace.";
                }

                // An authentication failure and a missing workspace are both checked here, before
                // any request is made to bank_slips.
                if (!resultado.Sucesso)
                    return resultado;

                SetaProtocolosSeguranca();

                // Null fields are dropped from the JSON. This is how the optional discount amount,
                // fine, interest, protest days, key and messages are left out.
                string strjsonbody = JsonConvert.SerializeObject(_boletoCobranca.boleto, Formatting.None, new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore });
                jsonBody = strjsonbody;

                // Headers and the JSON body go on the request. EnviarJson receives the URL and the
                // certificate separately.
                var restClient = new RestSharp.RestRequest(RestSharp.Method.POST);
                restClient.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                restClient.AddHeader("X-Application-Key", InfoAutenticacao.ClientId);
                restClient.AddJsonBody(strjsonbody);

                // The certificate field still holds the one ObterToken loaded inside Autenticar
                // above. The workspace id becomes part of the path.
                _resultadoWeb = _requestHttp.EnviarJson(restClient, InfoAutenticacao.UrlAutenticacao + $"/collection_bill_management/v2/workspaces/{ workspace }/bank_slips", certificate);


                // resultado.Sucesso is already true at this point, so the branch depends only on
                // the HTTP outcome.
                if (resultado.Sucesso && _resultadoWeb.IsSuccessful == true)
                {
                    var response = new RespostaSantanderDigitalEmissaoCobranca();
                    response = JsonConvert.DeserializeObject<RespostaSantanderDigitalEmissaoCobranca>(_resultadoWeb.Texto);
                    resultado.codigoNSU = response.nsuCode.ToString();
                    resultado.linhaDigitavel = response.digitableLine;
                    resultado.codigo_de_barras = response.barcode;
                    resultado.nossonumero = response.bankNumber;
                    // Takes 25 characters starting at index 19; on a standard 44-digit barcode
                    // these are the last 25 digits (indices 19 to 43). A shorter barcode throws
                    // and ends in the catch below.
                    resultado.campo_livre = response.barcode.Substring(19, 25);
                    // qrCodePix is copied only when the reply contains it.
                    if (!string.IsNullOrEmpty(response.qrCodePix))
                        resultado.slipID_consulta = response.qrCodePix;

                    // Saves the request JSON, not the response. The name passed is nomeArquivo
                    // plus "_" plus clientNumber, with the folder caminhoArquivo.
                    Arquivo.Salvar(nomeArquivo + '_' + _boletoCobranca.boleto.clientNumber, "json", caminhoArquivo, strjsonbody);
                    return resultado;
                }
                else
                {
                    Talledex.UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation("Requisição não foi realizada com sucesso. Objeto: " + jsonBody);
                    // The message contains both the bank's reply text and the full request JSON.
                    resultado.msg = "Erro retornado pelo banco Santander:" + Environment.NewLine + _resultadoWeb.Texto.ToString() + Environment.NewLine + "Objeto requisição:" + Environment.NewLine + jsonBody;
                    resultado.Sucesso = false;
                    return resultado;
                }
            }
            catch (Exception ex)
            {
                // Any exception ends here, whether from the HTTP call, deserializing the reply or
                // the barcode substring. msg holds a generic hint, while Mensagens keeps the
                // exception text and the request JSON. That JSON is empty if the failure came
                // before serialization.
                resultado.Sucesso = false;

                resultado.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                resultado.Mensagens.AppendLine("Erro retornado pelo banco Santander: ");
                resultado.Mensagens.AppendLine(ex.Message);
                resultado.Mensagens.AppendLine("Objeto requisição:  " + jsonBody);
                Talledex.UAU.Helpers.Sistema.UAUInfra.UAULogger.LogInformation("Exceção 2. Requisição não foi realizada com sucesso. Objeto: " + jsonBody);

                resultado.msg = "Verifique se todos os parâmetros foram informados para o padrão de cobrança e empresa utilizados para a emissão da cobrança.";
                return resultado;
            }
        }


        /// <summary>
        /// Performs the OAuth client-credentials grant as a form POST, with the id and secret
        /// URL-escaped, and presents the A1 certificate. HTTP errors are rethrown as a plain
        /// Exception that includes the server's response body when there is one.
        /// </summary>
        private AutenticacaoSantanderDigital ObterToken(string UrlAutenticacao, string ClientId, string ClientSecret)
        {
            SetaProtocolosSeguranca();
            var url = UrlAutenticacao;
            var httpRequest = (HttpWebRequest)WebRequest.Create(new Uri(url));
            httpRequest.ContentType = "application/x-www-form-urlencoded";
            httpRequest.Method = "POST";
            string formContent = "client_id=" + Uri.EscapeDataString(ClientId);
            formContent = formContent + "&client_secret=" + Uri.EscapeDataString(ClientSecret);
            formContent = formContent + "&grant_type=" + Uri.EscapeDataString("client_credentials");

            byte[] data = Encoding.UTF8.GetBytes(formContent);
            httpRequest.ContentLength = data.Length;

            // Loading the certificate here is what fills the shared field that Registrar later
            // passes to EnviarJson.
            certificate = ObterCertificadoPasta();
            httpRequest.ClientCertificates.Add(certificate);
            Stream stream = null;
            try
            {
                // The body is written before GetResponse and must match ContentLength, which was
                // set to the UTF-8 byte count above.
                using (Stream requestStream = httpRequest.GetRequestStream())
                {
                    requestStream.Write(data, 0, data.Length);
                }

                using (HttpWebResponse httpResponse = (HttpWebResponse)httpRequest.GetResponse())
                {
                    using (var streamReader = new StreamReader(httpResponse.GetResponseStream(), Encoding.UTF8))
                    {
                        return JsonConvert.DeserializeObject<AutenticacaoSantanderDigital>(streamReader.ReadToEnd());
                    }
                }
            }
            catch (WebException ex)
            {
                String WebExceptionResponse = "";
                if (ex.Response != null)
                {
                    using (var errorResponse = new StreamReader(ex.Response.GetResponseStream()))
                    {
                        WebExceptionResponse = errorResponse.ReadToEnd();
                    }
                }
                // Only WebException is wrapped. Other exceptions, such as a JSON parse failure,
                // propagate unchanged to the catch in Autenticar.
                throw new Exception($"Erro ao solicitar o token.\r\nDetalhe: { ex.Message }\r\nResposta do servidor: { WebExceptionResponse }");
            }
            finally
            {
                if (stream != null)
                {
                    stream.Close();
                }
            }
        }


        /// <summary>
        /// Creates a workspace through a JSON POST with the A1 certificate and returns the parsed
        /// reply. Failures are rethrown as an Exception whose message is user-facing text. Its
        /// inner exception holds the technical log, and the original exception sits inside that.
        /// </summary>
        public RespostaSantanderWorkspace ObterWorkspace(string UrlAutenticacao, string convenio, string workspace, string ClientId, string token, string webHook)
        {
            SetaProtocolosSeguranca();
            var url = UrlAutenticacao;
            var httpRequest = (HttpWebRequest)WebRequest.Create(new Uri(url));
            httpRequest.Method = "POST";
            httpRequest.ContentType = "application/json";
            httpRequest.Accept = "application/json";
            // -1 makes the request wait without a timeout limit.
            httpRequest.Timeout = -1;

            httpRequest.Headers["X-Application-Key"] = ClientId;
            httpRequest.Headers["Authorization"] = $"Bearer {token}";

            // _authorizationServerId carries the caller's workspace value, which is a new GUID
            // when called from GerarWorkspace. The description embeds the covenant, e.g. covenant
            // "123" gives "Workspace Cob - 123", and that covenant is the only entry in covenants.
            var body = JsonConvert.SerializeObject(new
            {
                _authorizationServerId = workspace,
                type = "BILLING",
                description = $"Workspace Cob - {convenio}",
                covenants = new[] { new { code = convenio } },
                webhookUrl = webHook,
                active = true,
                useClientId = true
            });

            byte[] data = Encoding.UTF8.GetBytes(body);
            httpRequest.ContentLength = data.Length;

            // Loaded outside the try, so a certificate that fails verification throws its own
            // message without the wrapping below.
            certificate = ObterCertificadoPasta();
            Stream stream = null;

            try
            {
                httpRequest.ClientCertificates.Add(certificate);
                using (Stream requestStream = httpRequest.GetRequestStream())
                {
                    requestStream.Write(data, 0, data.Length);
                }

                using (var httpResponse = (HttpWebResponse)httpRequest.GetResponse())
                using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
                    return JsonConvert.DeserializeObject<RespostaSantanderWorkspace>(streamReader.ReadToEnd());
            }
            catch (WebException ex)
            {
                // ex.Response is null when no HTTP reply arrived. The status then falls back to 0,
                // and the status line shows the WebExceptionStatus instead.
                var httpResponse = (ex.Response as HttpWebResponse);
                string responseText = "";

                if (ex.Response != null)
                {
                    using (var respStream = ex.Response.GetResponseStream())
                    using (var streamReader = new StreamReader(respStream))
                        responseText = streamReader.ReadToEnd();
                }

                int httpStatus = httpResponse != null ? (int)httpResponse.StatusCode : 0;
                string httpStatusDesc = httpResponse != null ? httpResponse.StatusDescription : "";
                string httpStatusLine = httpResponse != null ? $"HTTP {httpStatus} - {httpStatusDesc}" : $"Falha de comunicação ({ex.Status})";

                string errorCode = null;
                string errorMessage = null;
                string traceId = null;

                try
                {
                    // The body is parsed only when it looks like a JSON object. A parse failure is
                    // swallowed, so the message can still be built from the HTTP status alone.
                    if (!string.IsNullOrWhiteSpace(responseText) && responseText.TrimStart().StartsWith("{"))
                    {
                        var jo = JObject.Parse(responseText);
                        traceId = (string)jo["_traceId"];
                        // Only the first entry of _errors supplies the code and the message.
                        var first = jo["_errors"]?.First;
                        errorCode = (string)first?["_code"];
                        errorMessage = (string)first?["_message"];
                    }
                }
                catch
                {
                }

                string msgUser;
                // Checks run in this order: API code 10057, then HTTP 400, then a timeout status,
                // otherwise a generic text. A 400 carrying code 10057 therefore gets the covenant
                // text. The trace id is appended when present, except in the timeout text.
                if (errorCode == "10057")
                {
                    msgUser =
                        "Não foi possível validar o convênio informado.\n\n" +
                        "O que fazer:\n" +
                        "• Confira se o convênio digitado está correto.\n" +
                        "• Confirme com o Santander se este convênio pertence ao CNPJ da empresa e está habilitado para uso via API (Entrada Online).\n\n" +
                        (string.IsNullOrWhiteSpace(traceId) ? "" : $"Código para o suporte do Santander: {traceId}");
                }
                else if (httpStatus == 400)
                {
                    msgUser =
                        "O Santander recusou a solicitação por dados inválidos.\n\n" +
                        "O que fazer:\n" +
                        "• Revise os dados informados (convênio e URL de notificação).\n" +
                        "• Se persistir, acione o Santander.\n\n" +
                        (string.IsNullOrWhiteSpace(traceId) ? "" : $"Código para o suporte do Santander: {traceId}");
                }
                else if (ex.Status == WebExceptionStatus.Timeout)
                {
                    msgUser =
                        "A conexão com o Santander demorou além do esperado e a solicitação expirou.\n\n" +
                        "O que fazer:\n" +
                        "• Tente novamente em alguns minutos.\n" +
                        "• Se persistir, verifique a conexão com a internet/rede da empresa.";
                }
                else
                {
                    msgUser =
                        "Não foi possível concluir a comunicação com o Santander.\n\n" +
                        "O que fazer:\n" +
                        "• Tente novamente.\n" +
                        "• Se persistir, acione o suporte.\n\n" +
                        (string.IsNullOrWhiteSpace(traceId) ? "" : $"Código para o suporte do Santander: {traceId}");
                }

                // Technical detail kept for logs: the status line; the API code, message and trace
                // id when present; the raw response body; and the request JSON.
                var sbLog = new StringBuilder();
                sbLog.Append("Falha ao gerar workspace.\n");
                sbLog.Append($"Status: {httpStatusLine}\n");
                if (!string.IsNullOrWhiteSpace(errorCode)) sbLog.Append($"API code: {errorCode}\n");
                if (!string.IsNullOrWhiteSpace(errorMessage)) sbLog.Append($"API message: {errorMessage}\n");
                if (!string.IsNullOrWhiteSpace(traceId)) sbLog.Append($"traceId: {traceId}\n");
                sbLog.Append($"Resposta (body): {responseText}\n");
                sbLog.Append($"Requisição (json): {body}");

                // An exception thrown from this catch is not handled by the catch (Exception)
                // below, so web failures keep their specific message.
                throw new Exception(msgUser, new Exception(sbLog.ToString(), ex));
            }
            catch (Exception ex)
            {
                // Reached for failures inside the try that are not WebException, such as an error
                // while deserializing the reply.
                var msgUser = "Não foi possível gerar o workspace no momento.\n\n" +
                              "O que fazer:\n" +
                              "• Tente novamente.\n" +
                              "• Se persistir, acione o suporte informando que houve falha na geração do workspace.";

                var sbLog = new StringBuilder();
                sbLog.Append("Erro inesperado ao gerar workspace.\n");
                sbLog.Append($"Detalhe: {ex.Message}\n");
                sbLog.Append($"Requisição (json): {body}");

                throw new Exception(msgUser, new Exception(sbLog.ToString(), ex));
            }
            finally
            {
                if (stream != null)
                    stream.Close();
            }
        }



        /// <summary>
        /// Sets process-wide ServicePointManager options, so every later HttpWebRequest in the
        /// application domain is limited to TLS 1.2, not just these calls. Each request path calls
        /// this first.
        /// </summary>
        private void SetaProtocolosSeguranca()
        {
            ServicePointManager.Expect100Continue = true;
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }


        /// <summary>
        /// Replaces _padraoCobranca and fills the shared InfoAutenticacao values for the company,
        /// including the certificate path and password that ObterCertificadoPasta needs. It must
        /// run before Autenticar. Exceptions are logged and rethrown.
        /// </summary>
        public void ConfigurarDadosAutenticacao(int codigoEmpresa, int codigoPadraoCobranca)
        {
            try
            {
                _padraoCobranca = new PadraoCobranca(codigoEmpresa, codigoPadraoCobranca);
                _padraoCobranca.ConsultaConfigEmpresaCobrancaDigital<InfoAutenticacao>(codigoEmpresa, 3);
                InfoAutenticacao.PastaCertificadoA1 = _padraoCobranca.CarregarCertificadoDigitalA1ConfigEmpresas();
                InfoAutenticacao.SenhaCertificadoA1 = _padraoCobranca.CarregarSenhaCertificadoDigitalA1ConfigEmpresas();
            }
            catch (Exception ex)
            {
                UAULogger.LogError("Erro na autenticação." + ex.Message);
                throw;
            }

        }


        /// <summary>
        /// Authenticates, then registers a new workspace for the given covenant with a fresh GUID
        /// and the company's webhook URL. On success the workspace id is returned in campo_livre.
        /// _padraoCobranca must already be set for the webhook lookup.
        /// </summary>
        public IResultadoBoletoDigital GerarWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia)
        {

            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            resultado.Sucesso = true;
            // Replaces the preset result, so Sucesso reflects only the authentication outcome.
            resultado = Autenticar();

            if (!resultado.Sucesso)
                return resultado;


            var requestWorkspace = new WorkspaceSantanderDigital();

            try
            {
                requestWorkspace.token = InfoAutenticacao.AccessToken;
                requestWorkspace.cliente_id = InfoAutenticacao.ClientId;
                requestWorkspace.urlApi = InfoAutenticacao.UrlAutenticacao;
                // A new GUID is generated on every call, so each call asks the bank for another
                // workspace.
                requestWorkspace.workspace = Guid.NewGuid().ToString();
                requestWorkspace.convenio = convenio;
                requestWorkspace.urlWebhook = _padraoCobranca.ConsultarUrlWebhookConfigEmpresa(empresa, 3, 33, "C001_WInstBanespaDigital10");
                RespostaSantanderWorkspace workspace = ObterWorkspace(requestWorkspace.urlApi + "/collection_bill_management/v2/workspaces", requestWorkspace.convenio, requestWorkspace.workspace, requestWorkspace.cliente_id, requestWorkspace.token, requestWorkspace.urlWebhook);

                // An empty _message means success. Otherwise msg lists the error code, the main
                // message and every _errors message, separated by spaces.
                if (string.IsNullOrEmpty(workspace._message))
                {
                    resultado.campo_livre = workspace.id;
                }
                else
                {
                    resultado.Sucesso = false;
                    resultado.msg = $"Não foi possível criar o workspace no Santander.\nErro: {workspace._errorCode}\nMensagem: {workspace._message}\n" +
                                    string.Join(" ", (from x in workspace._errors select x._message).ToList());
                }
            }
            catch (Exception ex)
            {
                // Exceptions from ObterWorkspace already carry user-facing text, and that text is
                // what lands in msg.
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.Append("Url: " + requestWorkspace.urlApi);
                resultado.NotificacaoDeErros.AppendLine("Erro: " + ex.Message);
                resultado.Mensagens.AppendLine(ex.Message);
                resultado.msg = $"Erro: {ex.Message}";
            }

            return resultado;
        }


        /// <summary>
        /// Deletes the covenant's stored workspace at the bank. The lookup uses the covenant and
        /// account given as arguments rather than the values in ParametroCobranca, but
        /// _padraoCobranca must still be set to run the query.
        /// </summary>
        public IResultadoBoletoDigital ExcluirWorkspace(int empresa, int codigoPadraoCobranca, string convenio, string conta, string agencia)
        {

            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            resultado.Sucesso = true;
            resultado = Autenticar();
            // Unlike GerarWorkspace, an authentication failure does not return at once. The
            // workspace lookup still runs, and both outcomes are checked together below.
            var workspace = _padraoCobranca.ConsultarWorkspace(
                     convenio: convenio,
                     empresa: empresa,
                     banco: 33,
                     conta: conta);

            if (workspace == "")
            {
                resultado.Sucesso = false;
                resultado.msg = "Convênio usado não possui workspace.";
            }

            if (!resultado.Sucesso)
                return resultado;

            var requestWorkspace = new WorkspaceSantanderDigital();

            try
            {
                requestWorkspace.token = InfoAutenticacao.AccessToken;
                requestWorkspace.cliente_id = InfoAutenticacao.ClientId;
                requestWorkspace.urlApi = InfoAutenticacao.UrlAutenticacao;
                requestWorkspace.workspace = workspace;
                // The stored workspace id is appended to the workspaces path to address the
                // DELETE.
                int status = ApagarWorkspace(requestWorkspace.urlApi + $"/collection_bill_management/v2/workspaces/{ requestWorkspace.workspace }", requestWorkspace.token, requestWorkspace.cliente_id);
                // Only 204 counts as success. HTTP errors arrive as exceptions from
                // ApagarWorkspace and end in the catch with their message.
                if (status == 204)
                {
                    resultado.Sucesso = true;
                }
                else
                    resultado.Sucesso = false;
            }
            catch (Exception ex)
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.Append("Url: " + requestWorkspace.urlApi);
                resultado.NotificacaoDeErros.AppendLine("Erro: " + ex.Message);
                resultado.Mensagens.AppendLine(ex.Message);
                resultado.msg = $"Erro: {ex.Message}";
            }

            return resultado;
        }

        /// <summary>
        /// Sends an authenticated DELETE with the client certificate and returns the status code,
        /// reading and discarding the response body. On a WebException the error body is drained
        /// and the exception rethrown, so callers get the exception rather than an error code.
        /// </summary>
        public int ApagarWorkspace(string urlApi, string token, string clientID)
        {
            SetaProtocolosSeguranca();
            int httpStatusCode = 0;
            var url = urlApi;
            var httpRequest = (HttpWebRequest)WebRequest.Create(new Uri(url));
            httpRequest.Method = "DELETE";
            httpRequest.ContentType = "application/json";
            httpRequest.Accept = "application/json";
            httpRequest.Timeout = -1;

            httpRequest.Headers["X-Application-Key"] = clientID;
            httpRequest.Headers["Authorization"] = $"Bearer {token}";


            // Also replaces the shared certificate field.
            certificate = ObterCertificadoPasta();
            httpRequest.ClientCertificates.Add(certificate);

            try
            {
                using (HttpWebResponse httpResponse = (HttpWebResponse)httpRequest.GetResponse())
                {
                    using (var streamReader = new StreamReader(httpResponse.GetResponseStream(), Encoding.UTF8))
                    {
                        httpStatusCode = (int)httpResponse.StatusCode;
                        streamReader.ReadToEnd();
                    }
                }
            }
            catch (WebException ex)
            {
                // Response is null when no HTTP reply arrived; in that case nothing is drained
                // before the rethrow.
                HttpWebResponse response = ex.Response as HttpWebResponse;

                if (response != null)
                {
                    httpStatusCode = (int)response.StatusCode;

                    using (var streamReader = new StreamReader(response.GetResponseStream(), Encoding.UTF8))
                    {
                        streamReader.ReadToEnd();
                    }
                }
                throw;
            }
            return httpStatusCode;
        }



        /// <summary>
        /// Changes the due date of one slip through a PATCH to bank_slips with the bank number,
        /// covenant and new date; nova_data is sent as given, without reformatting. The workspace
        /// is checked before the parameters and the token. A 200 or 201 reply is success, other
        /// codes return the bank's reply in msg, and exceptions are rethrown.
        /// </summary>
        public IResultadoBoletoDigital AlterarDataVencimentoBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data, double valor_corrigido, string bankSlipId = null, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorDesconto = 0)
        {


            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            try
            {
                var workspace = _padraoCobranca.ConsultarWorkspace(
                                convenio: _padraoCobranca.ParametroCobranca.Config01_pcb.ToString(),
                                empresa: _padraoCobranca.ParametroCobranca.Empresa_pcb,
                                banco: _padraoCobranca.ParametroCobranca.BancoCbc_pcb,
                                conta: _padraoCobranca.ParametroCobranca.ContaBanco_pcb);

                if (workspace == "")
                {
                    resultado.Sucesso = false;
                    resultado.msg = "Convênio usado não possui workspace.";
                    return resultado;
                }

                var validacaoErros = ValidarParametrosAutenticacao();
                if (!validacaoErros.Sucesso)
                    return validacaoErros;

                resultado = Autenticar();

                if (!resultado.Sucesso)
                    return resultado;

                SetaProtocolosSeguranca();

                var convenio = _padraoCobranca.ParametroCobranca.Config01_pcb;

                var restClient = new RestSharp.RestRequest(RestSharp.Method.PATCH);
                restClient.AddHeader("X-Application-Key", InfoAutenticacao.ClientId);
                restClient.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);

                var DtoManutencaoBoleto = new DtoManutencaoBoleto();
                DtoManutencaoBoleto.bankNumber = nosso_numero;
                DtoManutencaoBoleto.covenantCode = convenio;
                DtoManutencaoBoleto.dueDate = nova_data;

                // Serializa o DTO em JSON
                var jsonBody = JsonConvert.SerializeObject(DtoManutencaoBoleto, Newtonsoft.Json.Formatting.None, new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore });
                restClient.AddJsonBody(jsonBody);

                // Reloads the certificate even though Autenticar has just loaded it; this fresh
                // copy is the one passed to EnviarJson.
                certificate = ObterCertificadoPasta();

                var responseW = _requestHttp.EnviarJson(restClient, InfoAutenticacao.UrlAutenticacao + $"/collection_bill_management/v2/workspaces/{workspace}/bank_slips", certificate);
                // Status 200 and 201 both count as success; any other code returns msg with the
                // bank's reply text.
                if (responseW.StatusCode == 201 || responseW.StatusCode == 200)
                {
                    resultado.Sucesso = true;
                    return resultado;
                }
                else
                {
                    resultado.msg = "Erro retornado pelo banco Santander:" + Environment.NewLine + responseW.Texto.ToString();
                    resultado.Sucesso = false;
                    return resultado;
                }
            }
            catch (Exception)
            {
                resultado.Sucesso = false;
                throw;
            }

        }

        /// <summary>
        /// Writes off a slip through the same PATCH endpoint with operation BAIXAR. bankNumber is
        /// taken from id_guid, and when that is null the field is omitted from the JSON. The order
        /// matches Registrar: parameter check, Autenticar, workspace lookup. Exceptions are
        /// rethrown.
        /// </summary>
        public IResultadoBoletoDigital BaixarBoleto(int boleto_id, int banco, string id_guid = null)
        {

            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            try
            {
                var validacaoErros = ValidarParametrosAutenticacao();
                if (!validacaoErros.Sucesso)
                    return validacaoErros;

                resultado = Autenticar();

                var workspace = _padraoCobranca.ConsultarWorkspace(
                                convenio: _padraoCobranca.ParametroCobranca.Config01_pcb.ToString(),
                                empresa: _padraoCobranca.ParametroCobranca.Empresa_pcb,
                                banco: _padraoCobranca.ParametroCobranca.BancoCbc_pcb,
                                conta: _padraoCobranca.ParametroCobranca.ContaBanco_pcb);

                if (workspace == "")
                {
                    resultado.Sucesso = false;
                    resultado.msg = "Convênio usado não possui workspace.";
                }

                // As in Registrar, an authentication failure and a missing workspace are both
                // caught here before the PATCH is sent.
                if (!resultado.Sucesso)
                    return resultado;

                SetaProtocolosSeguranca();

                var convenio = _padraoCobranca.ParametroCobranca.Config01_pcb;

                var restClient = new RestSharp.RestRequest(RestSharp.Method.PATCH);
                restClient.AddHeader("X-Application-Key", InfoAutenticacao.ClientId);
                restClient.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);

                var baixarBoleto = new DtoBaixarBoleto();
                baixarBoleto.bankNumber = id_guid;
                baixarBoleto.covenantCode = convenio;
                baixarBoleto.operation = "BAIXAR";

                // Serializa o DTO em JSON
                var jsonBody = JsonConvert.SerializeObject(baixarBoleto, Newtonsoft.Json.Formatting.None, new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore });
                restClient.AddJsonBody(jsonBody);

                certificate = ObterCertificadoPasta();

                var responseW = _requestHttp.EnviarJson(restClient, InfoAutenticacao.UrlAutenticacao + $"/collection_bill_management/v2/workspaces/{workspace}/bank_slips", certificate);
                if (responseW.StatusCode == 201 || responseW.StatusCode == 200)
                {
                    resultado.Sucesso = true;
                    return resultado;
                }
                else
                {
                    resultado.msg = "Erro retornado pelo banco Santander:" + Environment.NewLine + responseW.Texto.ToString();
                    resultado.Sucesso = false;
                    return resultado;
                }
            }
            catch (Exception)
            {
                resultado.Sucesso = false;
                throw;
            }
        }

        /// <summary>
        /// Lists slips settled (LIQUIDADO) on the single date movimentacao, fetching 50 per page.
        /// An exception during the query is rethrown to the caller.
        /// </summary>
        public List<RespostaCobrancaBoletoDigital> ConsultarCobranca(int page, string conta, DateTime movimentacao)
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            var listaResposta = new List<RespostaCobrancaBoletoDigital>();
            resultado.Sucesso = true;
            // Set before the try, so TLS 1.2 applies even when the workspace lookup fails.
            SetaProtocolosSeguranca();
            try
            {
                var workspace = _padraoCobranca.ConsultarWorkspace(
                                convenio: _padraoCobranca.ParametroCobranca.Config01_pcb.ToString(),
                                empresa: _padraoCobranca.ParametroCobranca.Empresa_pcb,
                                banco: _padraoCobranca.ParametroCobranca.BancoCbc_pcb,
                                conta: _padraoCobranca.ParametroCobranca.ContaBanco_pcb);

                // With no workspace the query is skipped, and the empty list is returned.
                if (workspace == "")
                {
                    resultado.Sucesso = false;
                    resultado.msg = "Convênio usado não possui workspace.";
                }

                if (resultado.Sucesso)
                {
                    var validacaoErros = ValidarParametrosAutenticacao();
                    // Parameter or authentication failures return the same empty list as a day
                    // without settlements.
                    if (!validacaoErros.Sucesso)
                        return listaResposta;

                    resultado = Autenticar();

                    if (!resultado.Sucesso)
                    {
                        return listaResposta;
                    }

                    var restClient = new RestSharp.RestRequest(RestSharp.Method.GET);
                    restClient.AddHeader("X-Application-Key", InfoAutenticacao.ClientId);
                    restClient.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                    // Paging moves the offset through 0, 50, 100 and so on until a page comes back
                    // empty. For example, 120 settled slips take four requests, and the last one,
                    // at offset 150, returns nothing.
                    int limit = 50;
                    int offset = 0;

                    certificate = ObterCertificadoPasta();

                    while (true)
                    {
                        // The same request object is reused for every page; only the URL changes.
                        // Both payment-date bounds are the movimentacao date, so a single day is
                        // queried.
                        _resultadoWeb = _requestHttp.EnviarJson(restClient, InfoAutenticacao.UrlAutenticacao + $"/collection_bill_management/v2/workspaces/{workspace}/bank_slips?status=LIQUIDADO" + $"&_offset={offset}" + $"&_limit={limit}" + $"&paymentDateInitial=" + movimentacao.ToString("yyyy-MM-dd") + "&paymentDateFinal=" + movimentacao.ToString("yyyy-MM-dd") , certificate);
                        if (_resultadoWeb.StatusCode == 200)
                        {

                            // A null body or a missing data array is treated as an empty page,
                            // which ends the loop.
                            var objetoRetorno = JsonConvert.DeserializeObject<RespostaCobrancaBoletoDigitalSantander.Root>(_resultadoWeb.Texto) ?? new RespostaCobrancaBoletoDigitalSantander.Root();
                            var consultaSantander = objetoRetorno.data ?? new List<RespostaCobrancaBoletoDigitalSantander>();
                            // The status is checked again here, and null entries are skipped
                            // before conversion.
                            foreach (var item in consultaSantander.Where(r => r != null && r.status == "LIQUIDADO"))
                            {
                                RespostaCobrancaBoletoDigital novaResposta = ConverterDTO.ConverterParaRespostaCobrancaBoletoDigitalSantander(item);
                                listaResposta.Add(novaResposta);
                            }


                            // The loop ends only on an empty page, not on a short one, so a final
                            // partial page always costs one more request.
                            if (consultaSantander.Count == 0)
                                break;

                            offset += limit;
                        }
                        else
                        {
                            // Any non-200 status stops paging and returns the slips gathered from
                            // earlier pages. A 403 gets a message about CNPJ, agency and account
                            // mismatches.
                            if (_resultadoWeb.StatusCode == 403)
                            {
                                resultado.msg = $"Status retornado: {_resultadoWeb.StatusCode}.\n";
                                resultado.msg += "Por favor verifique o preenchimento dos dados, se estão coerentes com o banco Santander.\n";
                                resultado.msg += "No cadastro da empresa vinculado a cobrança, o CNPJ obrigatoriamente precisa ser igual ao de cadastro com o banco Santander.\n";
                                resultado.msg += "Agência e conta cadastrada, precisam coincidir com os dados do banco.";
                            }
                            else
                            {
                                resultado.msg = "Erro retornado pelo banco Santander:" + Environment.NewLine + _resultadoWeb.Texto.ToString();
                            }
                            resultado.Sucesso = false;
                            return listaResposta;
                        }
                    }

                }
            }
            catch (Exception)
            {
                resultado.Sucesso = false;
                throw;
            }
            return listaResposta;
        }
        /// <summary>
        /// Static, so one list is shared by every instance in the process.
        /// </summary>
        public static List<AutenticacaoSantanderDigital> _listaAutenticacaoSantanderDigital = new List<AutenticacaoSantanderDigital>();
    }
}
