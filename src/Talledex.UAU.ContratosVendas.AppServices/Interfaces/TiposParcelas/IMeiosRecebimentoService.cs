/*
 * Declares a parameterless query that lists receipt methods as the caller's type T.
 */
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IMeiosRecebimentoService
    {
        List<T> ConsultaMeiosRecebimento<T>() where T : class, IMeiosRecebimento;
    }
}
