/*
 * Combines PixParametroCobInfo data with the IAggregateRoot marker, adding no members.
 */
using Talledex.UAU.Cobrancas.Services.Data;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Cobranca.Services.Dominios
{
    public class PixParametroCob : PixParametroCobInfo, IAggregateRoot
    {
    }
}
