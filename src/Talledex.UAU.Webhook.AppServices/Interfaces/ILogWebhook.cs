/*
 * Defines the log entry shape that ConsultarLogEventosWebhooks returns, with one property for each
 * field that ConvertToILogWebhook copies from the domain's records.
 */
using System;

namespace Talledex.UAU.Webhook.AppServices.Interfaces
{
    public interface ILogWebhook
    {
        int Codigo_log { get; set; }
        DateTime Data_log { get; set; }
        string UrlRequest_log { get; set; }
        string StatusRequest_log { get; set; }
        string PayloadBody_log { get; set; }
        string PayloadResponse_log { get; set; }
        int CodEvRequest_log { get; set; }
        int CodWebhook_log { get; set; }
    }
}
