/*
 * Reads integration configuration entries through the RabbitMQ channel from the base class. It
 * receives every IntegracaoConfig value and returns them, or null when the receive reports
 * failure.
 */
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.Rabbit.Contracts;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.RabbitMQ.Attributes;
using Talledex.UAU.Dal.RabbitMQ.Contracts;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Integracoes.Services.RabbitMQ
{
    [RabbitName("DocumentosDigitais")]
    internal class DocumentosDigitaisService : UauRabbitServiceBase, IDocumentosDigitaisService
    {
        public DocumentosDigitaisService(IUauModel pModel) : base(pModel)
        {

        }

        public IEnumerable<IIntegracaoConfig> ConsultarConfiguracao(int numInt_intc)
        {
            var response = Channel.ReceivedAll<IntegracaoConfig>();
            if (response.Success)
                return response.ValueResult;
            // A failed receive returns null rather than an empty sequence, so callers must check
            // for null.
            return null;
        }
    }
}
