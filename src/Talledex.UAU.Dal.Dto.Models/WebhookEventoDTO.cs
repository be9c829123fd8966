/*
 * Combines a webhook record and an event record in one flat object through IWebhookEventoDTO, with
 * no logic.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
  /// <summary>
  /// Implements IWebhookEventoDTO, so any change to that interface must compile against this class.
  /// </summary>
  public class WebhookEventoDTO : IWebhookEventoDTO
  {
    /// <summary>
    /// The _whook suffix marks the webhook fields and _ewk marks the event fields.
    /// </summary>
    public int Codigo_whook { get; set; }
    public string Nome_whook { get; set; }
    public string Url_whook { get; set; }
    public string Hmacsecret_whook { get; set; }
    public DateTime DataCriacao_whook { get; set; }
    public string UsuarioCriacao_whook { get; set; }
    /// <summary>
    /// The change date can be null, while the creation date cannot and reads as DateTime.MinValue
    /// when unset.
    /// </summary>
    public DateTime? DataAlteracao_whook { get; set; }
    public string UsuarioAlteracao_whook { get; set; }
    /// <summary>
    /// CodigoEvento_whook and Codigo_ewk are separate properties, and nothing here keeps them
    /// equal.
    /// </summary>
    public int CodigoEvento_whook { get; set; }
    public int Codigo_ewk { get; set; }
    public string Evento_ewk { get; set; }
    public string Descricao_ewk { get; set; }
  }
}
