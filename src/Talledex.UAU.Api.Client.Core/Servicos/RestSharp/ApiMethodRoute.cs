using System;
using System.Collections.Generic;
using Talledex.UAU.Api.Client.Core.Enumeradores;

namespace Talledex.UAU.Api.Client.Core.Servicos.RestSharp
{
    /// <summary>
    /// One call of an API: the method, the format of the body and the route, with the headers,
    /// body fields, query fields and files that go with it. The route is a full address, or a
    /// path joined to the base address of the ApiBase that runs it.
    /// </summary>
    public class ApiMethodRoute
    {
        public ApiMethodRoute(TipoMetodo metodo, TipoContent tipoContent, string rota)
        {
            Metodo = metodo;
            TipoContent = tipoContent;
            Rota = rota;
        }

        public TipoMetodo Metodo { get; set; }

        public TipoContent TipoContent { get; set; }

        public string Rota { get; set; }

        /// <summary>Headers of the call. A Content-Type given here is the type of the body. A value
        /// goes as its text; a SecureString as the text it holds.</summary>
        public Dictionary<string, object> HeaderParameter { get; } = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

        /// <summary>Body fields: form fields, or the members of one JSON object when the format is JSON.</summary>
        public Dictionary<string, object> BodyParameter { get; } = new Dictionary<string, object>();

        /// <summary>Values of the {name} segments of the route: each replaces its segment, escaped;
        /// a name the route has no segment for is left unused.</summary>
        public Dictionary<string, string> PathSegParameter { get; } = new Dictionary<string, string>();

        /// <summary>Fields appended to the query string of the route.</summary>
        public Dictionary<string, object> QueryParameter { get; } = new Dictionary<string, object>();

        /// <summary>Files sent with the call: parts of a multipart body, or the body itself when the format is RAW.</summary>
        public ApiArquivos ArquivosParameter { get; } = new ApiArquivos();

        /// <summary>Timeout in milliseconds; 0 keeps the client's default and -1 waits without limit.</summary>
        public int TimeOut { get; set; }

        public string UserAgent { get; set; }
    }
}
