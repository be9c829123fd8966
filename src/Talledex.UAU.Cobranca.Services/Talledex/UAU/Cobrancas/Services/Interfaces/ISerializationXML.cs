/*
 * Internal contract for types that serialize to XML, send without arguments, and supply a SOAP
 * action string.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobrancas.Services.Interfaces
{
    interface ISerializationXML
    {
        string SerializarXML();

        IResultado EnviarXML();

        string ObterSoapAction();

    }
}
