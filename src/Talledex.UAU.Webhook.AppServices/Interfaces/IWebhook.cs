/*
 * Defines a webhook registration as callers see it, with its event's name and description.
 * CadastrarWebhook reads it, and ConsultarWebhooksCadastrados fills all eleven properties.
 */
using System;

namespace Talledex.UAU.Webhook.AppServices.Interfaces
{
    public interface IWebhook
    {
        int Codigo { get; set; }
        string Nome { get; set; }
        string Url { get; set; }
        string Hmacsecret { get; set; }
        DateTime DataCriacao { get; set; }
        string UsuarioCriacao { get; set; }
        DateTime? DataAlteracao { get; set; }
        string UsuarioAlteracao { get; set; }
        int CodigoEvento { get; set; }
        string NomeEvento { get; set; }
        string DescricaoEvento { get; set; }
    }
}
