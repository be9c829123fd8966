/*
 * Carries a webhook registration, with its event's name and description, between this layer and
 * the webhook domain. When WebHookService reads registrations, it asks the domain for this type
 * and copies every property out. Before a save, CreateIDTOWebhook builds one from the caller's
 * IWebhook.
 */
using Talledex.UAU.Interfaces.Infra.Webhook;
using Talledex.UAU.Webhook.AppServices.Interfaces;
using System;

namespace Talledex.UAU.Webhook.AppServices.DTOs
{
    class DTOWebhook : IDTOWebhook
    {
        public int CodigoEvento_whook { get; set; }
        public string Evento_ewk { get ; set; }
        public int Codigo_whook { get; set; }
        public string Nome_whook { get; set; }
        public string Url_whook { get; set; }
        public string Hmacsecret_whook { get; set; }
        public DateTime DataCriacao_whook { get; set; }
        public string UsuarioCriacao_whook { get; set; }
        public DateTime? DataAlteracao_whook { get; set; }
        public string UsuarioAlteracao_whook { get; set; }
        public string Descricao_ewk { get ; set ; }
        /// <summary>
        /// Copies the nine registration fields only, so Evento_ewk and Descricao_ewk stay null even
        /// when the source's NomeEvento and DescricaoEvento are set; value must not be null.
        /// </summary>
        public static IDTOWebhook CreateIDTOWebhook(IWebhook value)
        {
            return new DTOWebhook
            {
                Codigo_whook = value.Codigo,
                CodigoEvento_whook = value.CodigoEvento,
                DataAlteracao_whook = value.DataAlteracao,
                DataCriacao_whook = value.DataCriacao,
                Hmacsecret_whook = value.Hmacsecret,
                Nome_whook = value.Nome,
                Url_whook = value.Url,
                UsuarioAlteracao_whook = value.UsuarioAlteracao,
                UsuarioCriacao_whook = value.UsuarioCriacao
            };
        }
    }
}
