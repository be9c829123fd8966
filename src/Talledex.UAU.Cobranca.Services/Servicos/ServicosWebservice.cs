using RestSharp;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using Talledex.UAU.Cobranca.Services.Modelos;

namespace Talledex.UAU.Cobranca.Services.Servicos
{
    /// <summary>
    /// Envia as requisições REST das cobranças (boleto digital, Pix, intermediários) e devolve o
    /// texto, o sucesso e o status HTTP da resposta.
    /// </summary>
    public class ServicosWebservice
    {
        public ResultadoServicosWeb EnviarJson(RestRequest request, string url)
        {
            return Executar(new RestClient(url), request);
        }

        /// <summary>
        /// Apresenta o certificado do cliente na conexão TLS.
        /// </summary>
        public ResultadoServicosWeb EnviarJson(RestRequest request, string url, X509Certificate2 certificate)
        {
            var client = new RestClient(url);
            client.ClientCertificates = new X509CertificateCollection { certificate };

            return Executar(client, request);
        }

        /// <summary>
        /// Envia com o protocolo de segurança informado.
        /// </summary>
        public ResultadoServicosWeb EnviarJson(RestRequest request, string url, SecurityProtocolType protocolo)
        {
            ServicePointManager.SecurityProtocol = protocolo;

            return Executar(new RestClient(url), request);
        }

        private static ResultadoServicosWeb Executar(RestClient client, RestRequest request)
        {
            IRestResponse resposta = client.Execute(request);

            return new ResultadoServicosWeb
            {
                Texto = resposta.Content,
                IsSuccessful = resposta.IsSuccessful,
                StatusCode = (int)resposta.StatusCode
            };
        }
    }
}
