/*
 * LogEventos adds nothing to EventosInfo; it only gives it this name.
 */
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Cobranca.Services.Dominios
{
    public class LogEventos : EventosInfo
    {}
}
