/*
 * Aggregate for a digital intermediary setup that adds to its inherited data the list of
 * credentials in use; the constructor starts that list empty, so it is not null at creation.
 */
using Talledex.UAU.Cobrancas.Services.Data;
using Talledex.UAU.Repositorio;
using System.Collections.Generic;

namespace Talledex.UAU.Cobrancas.Services.Dominios
{
    public class IntermediarioDigitalCob : IntermediarioDigitalCobInfo, IAggregateRoot
    {
        public IntermediarioDigitalCob()
        {
            Credenciais = new List<IntermediarioDigitalCredencial>();
        }

        /// <summary>
        /// Credenciais que o cliente está usando no intermediario
        /// </summary>
        public List<IntermediarioDigitalCredencial> Credenciais { get; set; }
    }
}
