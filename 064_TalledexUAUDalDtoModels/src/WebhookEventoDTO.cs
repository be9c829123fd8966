using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
  /// <summary>
  /// Implements IWebhookEventoDTO, so any change to that interface must compile against this class.
  /// </summary>
  public class WebhookEventoDTO : IWebhookEventoDTO
  {
  }
}
