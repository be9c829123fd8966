/*
 * Low-level HTTP senders. The JSON methods execute a prepared RestSharp request against a base
 * URL, one of them presenting a client certificate. The XML method posts a SOAP body with
 * HttpWebRequest. Each returns a RespostaServicosWeb holding the body text and status code;
 * Hash256Base64bytes is a standalone helper.
 */
using RestSharp;
using System;
using System.IO;
using System.Net;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos
{
    public class ServicosWebservice
    {
        public class RespostaServicosWeb
        {
            public string Texto { get; set; }

            public bool IsSuccessful { get; set; }

            /// <summary>
            /// Starts at 306 until a send overwrites it. EnviarXML never sets IsSuccessful, so
            /// callers of that path have only StatusCode to go on.
            /// </summary>
            public int StatusCode { get; set; } = 306;
        }

        public RespostaServicosWeb EnviarJson(RestRequest request, string url)
        {
            RespostaServicosWeb resposta = new RespostaServicosWeb();

            var client = new RestClient(url);

            // Execute does not throw on HTTP error statuses; the status and body are copied
            // exactly as returned.
            IRestResponse i_IRestResponse = client.Execute(request);

            resposta.Texto = i_IRestResponse.Content;
            resposta.IsSuccessful = i_IRestResponse.IsSuccessful;
            resposta.StatusCode = (int)i_IRestResponse.StatusCode;

            return resposta;
        }

        public RespostaServicosWeb EnviarXML(string url, string xml, string soapAction = "")
        {
            var request = (HttpWebRequest)WebRequest.Create(url);

            request.Method = "POST";
            request.ContentType = "text/xml;charset=\"utf-8\"";
            request.Accept = "text/xml";

            // With an empty soapAction (the default) the header is left out entirely.
            if (soapAction != "")
            {
                request.Headers.Add("SOAPAction", soapAction);
            }

            // Disposing the writer flushes the XML into the request stream before GetResponse is
            // called.
            using (Stream stream = request.GetRequestStream())
            {
                using (StreamWriter streamWriter = new StreamWriter(stream))
                {
                    streamWriter.Write(xml);
                }
            }

            RespostaServicosWeb resposta = new RespostaServicosWeb();

            // GetResponse throws WebException for 4xx and 5xx replies, so this method returns only
            // for successful statuses; ServicoBoleto.EnviarXML catches the rest.
            using (var response = (HttpWebResponse)request.GetResponse())
            {
                resposta.StatusCode = (int)response.StatusCode;

                using (StreamReader streamReader = new StreamReader(response.GetResponseStream()))
                {
                    resposta.Texto = streamReader.ReadToEnd();
                }
            }

            return resposta;
        }

        public string Hash256Base64bytes(string dados)
        {
            var sha256 = new SHA256Managed();
            // Hashes the Latin-1 bytes of the text, so characters outside ISO-8859-1 become '?'
            // before hashing. The result is the 32-byte digest as 44 Base64 characters.
            byte[] sha256_hash = sha256.ComputeHash(Encoding.GetEncoding("ISO-8859-1").GetBytes(dados));
            return Convert.ToBase64String(sha256_hash);
        }

        public RespostaServicosWeb EnviarJson(RestRequest request, string url, X509Certificate2 certificate)
        {
            RespostaServicosWeb resposta = new RespostaServicosWeb();

            var client = new RestClient(url);
            // The certificate is attached to this client only, for TLS client authentication.
            client.ClientCertificates = new X509CertificateCollection { certificate };

            IRestResponse i_IRestResponse = client.Execute(request);

            resposta.Texto = i_IRestResponse.Content;
            resposta.IsSuccessful = i_IRestResponse.IsSuccessful;
            resposta.StatusCode = (int)i_IRestResponse.StatusCode;

            return resposta;
        }
    }
}
