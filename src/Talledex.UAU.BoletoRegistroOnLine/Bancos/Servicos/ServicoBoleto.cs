/*
 * Base class for bank services. A subclass supplies the boleto object, URL, SOAP action and reply
 * translation. The base serializes the object as JSON or as SOAP XML, posts it through
 * ServicosWebservice and passes the raw reply to TraduzirRetorno. EnviarXML stores the serialized
 * XML in ConteudoArquivo before sending and appends transport errors to LogsInfo, which lives as
 * long as the instance.
 */
using Newtonsoft.Json;
using Talledex.UAU.BoletoRegistroOnLine.Registros.Interface;
using Talledex.UAU.BoletoRegistroOnLine.Retornos.Interface;
using Talledex.UAU.BoletoRegistroOnLine.Utilitarios.XML;
using System;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using RestSharp;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Servicos
{
    public abstract class ServicoBoleto
    {
        /// <summary>
        /// Collects error text from every send on this instance; nothing here clears it.
        /// </summary>
        public StringBuilder LogsInfo = new StringBuilder();

        #region Abstratos
        public abstract IRetorno EnviarBoleto();

        protected abstract object GetBoleto();

        protected abstract string SerializarBoleto();

        protected abstract string Url();

        protected abstract string GetSoapAction();

        protected abstract int TraduzirStatusRegistro(string codigo);
        #endregion

        #region Métodos
        /// <summary>
        /// Leaves null members out of the JSON and indents the output; the object comes from the
        /// subclass through GetBoleto.
        /// </summary>
        protected string SerializarJSON()
        {
            var settings = new JsonSerializerSettings();
            settings.NullValueHandling = NullValueHandling.Ignore;
            settings.Formatting = Formatting.Indented;

            return JsonConvert.SerializeObject(GetBoleto(), settings);
        }

        /// <summary>
        /// Registers SOAP envelope and bank namespace prefixes so elements in those namespaces are
        /// written with these prefixes; GetBoleto must return a type XmlSerializer can handle.
        /// </summary>
        protected string SerializarXML()
        {
            XMLSerialization xMLSerialization = new XMLSerialization();
            xMLSerialization.NameSpaceSerializarAdd("http://schemas.xmlsoap.org/soap/envelope/", "soapenv");
            xMLSerialization.NameSpaceSerializarAdd("http://caixa.gov.br/sibar/manutencao_cobranca_bancaria/boleto/externo", "ext");
            xMLSerialization.NameSpaceSerializarAdd("http://caixa.gov.br/sibar", "sib");

            return xMLSerialization.Serializar(GetBoleto());
        }

        protected IRetorno EnviarXML()
        {
            string xml;
            ServicosWebservice servicosWebservice = new ServicosWebservice();

            xml = SerializarXML();
            // Stored before sending, so the payload is available even when both send attempts
            // throw.
            ConteudoArquivo = xml;

            try
            {
                // The first attempt forces TLS 1.2. ServicePointManager is process-wide, so this
                // also changes every other HttpWebRequest in the process.
                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

                return TraduzirRetorno(servicosWebservice.EnviarXML(Url(), xml, GetSoapAction()));
            }
            catch (Exception ex)
            {
                LogsInfo.AppendLine($"Erro ao enviar com TLS12: { ex.Message }");
                try
                {
                    // Retries the same XML once with the system-chosen protocols. If this also
                    // fails, both messages are in LogsInfo and the second exception propagates to
                    // the caller.
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.SystemDefault;

                    return TraduzirRetorno(servicosWebservice.EnviarXML(Url(), xml, GetSoapAction()));
                }
                catch (Exception ex2)
                {
                    LogsInfo.AppendLine($"Erro ao enviar com protocolos alternativos: { ex2.Message }");
                    throw;
                }
            }
        }

        protected IRetorno EnviarJSON(RestRequest request, string url)
        {
            var servicosWebservice = new ServicosWebservice();

            var retorno = servicosWebservice.EnviarJson(request, url);

            return TraduzirRetorno(retorno);
        }

        protected IRetorno EnviarJSON(RestRequest request, string url, X509Certificate2 certificate)
        {
            var servicosWebservice = new ServicosWebservice();

            var retorno = servicosWebservice.EnviarJson(request, url, certificate);

            return TraduzirRetorno(retorno);
        }

        /// <summary>
        /// All three send paths end here; subclasses map the raw status code and body into an
        /// IRetorno.
        /// </summary>
        protected abstract IRetorno TraduzirRetorno(ServicosWebservice.RespostaServicosWeb resposta);
        #endregion

        #region Variáveis úteis
        protected string ConteudoArquivo { get; private set; }
        #endregion
    }
}
