/*
 * Defines a single calculation call that turns a table name, two dates, a parameter, a filter and
 * a present-value flag into calculated installments.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;
using System.Collections.Concurrent;

namespace Talledex.UAU.ConfigInadimplencia.Proxy
{
    public interface IParcelasInadimplenciaProxy
    {
        /// <summary>
        /// ConcurrentBag is a thread-safe collection with no ordering, so callers must not depend
        /// on the order of the results.
        /// </summary>
        ConcurrentBag<IParcelaCalculada> CalcularParcela(string nomeTabela, DateTime dataVisao, DateTime dataCalculo, string parametro, string filtro, bool valorPresente);

    }
}
