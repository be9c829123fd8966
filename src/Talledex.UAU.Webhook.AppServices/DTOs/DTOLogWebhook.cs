/*
 * Holds one webhook log entry as the webhook domain returns it, and copies it into whatever
 * ILogWebhook type a caller asks for. The service's log query requests this type from the domain,
 * then passes each item through ConvertToILogWebhook, so callers receive their own type and never
 * the DTO.
 */
using Talledex.UAU.Interfaces.Infra.Webhook;
using Talledex.UAU.Webhook.AppServices.Interfaces;
using System;

namespace Talledex.UAU.Webhook.AppServices.DTOs
{
    class DTOLogWebhook : IDTOLogWebhook
    {
        /// <summary>
        /// Creates T with Activator, so T needs a public parameterless constructor, then copies
        /// each of the eight fields one to one under its matching ILogWebhook name; value must not
        /// be null.
        /// </summary>
        public static T ConvertToILogWebhook<T>(DTOLogWebhook value) where T : class, ILogWebhook
        {
            var retorno = Activator.CreateInstance<T>();
            retorno.CodEvRequest_log = value.CodEvRequest_logwk;
            retorno.Codigo_log = value.Codigo_logwk;
            retorno.CodWebhook_log = value.CodWebhook_logwk;
            retorno.Data_log = value.Data_logwk;
            retorno.PayloadBody_log = value.PayloadBody_logwk;
            retorno.PayloadResponse_log = value.PayloadResponse_logwk;
            retorno.StatusRequest_log = value.StatusRequest_logwk;
            retorno.UrlRequest_log = value.UrlRequest_logwk;
            return retorno;
        }

        public int Codigo_logwk { get; set; }
        public DateTime Data_logwk { get; set; }
        public string UrlRequest_logwk { get; set; }
        public string StatusRequest_logwk { get; set; }
        public string PayloadBody_logwk { get; set; }
        public string PayloadResponse_logwk { get; set; }
        public int CodEvRequest_logwk { get; set; }
        public int CodWebhook_logwk { get; set; }
    }
}
