/*
 * Internal contract for types that serialize themselves to JSON and send a RestSharp request to a
 * given URL, returning IResultado.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;
using RestSharp;

namespace Talledex.UAU.Cobrancas.Services.Interfaces
{
    interface ISerializationJSON
    {
        string SerializarJSON();
        IResultado EnviarJSON(RestRequest request, string url);
    }
}
