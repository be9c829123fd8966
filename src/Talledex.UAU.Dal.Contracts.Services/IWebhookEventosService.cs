/*
 * Declares two read-only lookups for IEventoWebhook: the whole sequence, or one record by int
 * codigo.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IWebhookEventosService
    {
        IEnumerable<IEventoWebhook> Consultar();
        IEventoWebhook Consultar(int codigo);
    }
}
