using System;
using System.IO;
using System.Net;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;

namespace Talledex.UAU.Api.Client.Core.Servicos.RestSharp
{
    /// <summary>What a call returned: the status, the body as text and as bytes, and the error of
    /// a call that got no answer.</summary>
    public class ApiResponse
    {
        /// <summary>HTTP status; 0 when no answer came, RequestTimeout when the call timed out.</summary>
        public HttpStatusCode StatusCode { get; internal set; }

        /// <summary>The status description the server sent, or null when no answer came.</summary>
        public string StatusMensagem { get; internal set; }

        /// <summary>True when an answer came with a 2xx status.</summary>
        public bool ExecucaoSucesso { get; internal set; }

        public string Resposta { get; internal set; }

        public byte[] RespostaBytes { get; internal set; }

        public string ContentType { get; internal set; }

        /// <summary>The error that kept the call from completing, or null.</summary>
        public Exception ErroException { get; internal set; }

        /// <summary>The message of ErroException; for a failed call without one, the body or, if
        /// that is empty, the status description.</summary>
        public string MensagemException
        {
            get
            {
                if (ErroException != null)
                    return ErroException.Message;
                if (ExecucaoSucesso)
                    return null;
                return string.IsNullOrEmpty(Resposta) ? StatusMensagem : Resposta;
            }
        }

        /// <summary>The JSON body as <typeparamref name="T"/>; default(T) when the body is empty.</summary>
        public T DeserializarResposta<T>()
        {
            if (typeof(T) == typeof(string))
                return (T)(object)Resposta;
            return JsonUtil.Deserializar<T>(Resposta);
        }

        /// <summary>The body as <typeparamref name="T"/>, read as XML when the answer is XML and as
        /// JSON otherwise.</summary>
        public T DeserializarRespostaTipo<T>()
        {
            if (string.IsNullOrEmpty(Resposta))
                return default(T);
            bool xml = (ContentType != null && ContentType.IndexOf("xml", StringComparison.OrdinalIgnoreCase) >= 0)
                       || Resposta.TrimStart().StartsWith("<");
            if (!xml)
                return DeserializarResposta<T>();

            if (typeof(T) == typeof(string))
                return (T)(object)Resposta;
            if (typeof(XmlNode).IsAssignableFrom(typeof(T)))
            {
                var documento = new XmlDocument();
                documento.LoadXml(Resposta);
                if (typeof(T).IsAssignableFrom(typeof(XmlDocument)))
                    return (T)(object)documento;
                return (T)(object)documento.DocumentElement;
            }
            if (typeof(T) == typeof(XDocument))
                return (T)(object)XDocument.Parse(Resposta);
            if (typeof(T) == typeof(XElement))
                return (T)(object)XElement.Parse(Resposta);
            using (var leitor = new StringReader(Resposta))
                return (T)new XmlSerializer(typeof(T)).Deserialize(leitor);
        }
    }
}
