namespace Talledex.UAU.Api.Client.Core.Servicos.RestSharp
{
    /// <summary>
    /// The body of a call. AddValorDefault gives a value that is sent in the format of the route
    /// (JSON, XML, form fields, ...); AddObjectJson gives a value that is always sent as JSON;
    /// AddItem gives content that is sent as it is, with its own content type.
    /// </summary>
    public class ApiRequest
    {
        internal object Valor { get; private set; }

        internal bool Json { get; private set; }

        internal string ContentType { get; private set; }

        public void AddValorDefault(object valor)
        {
            Valor = valor;
            Json = false;
            ContentType = null;
        }

        public void AddObjectJson(object valor)
        {
            Valor = valor;
            Json = true;
            ContentType = null;
        }

        public void AddItem(string contentType, object valor)
        {
            Valor = valor;
            Json = false;
            ContentType = contentType;
        }
    }
}
