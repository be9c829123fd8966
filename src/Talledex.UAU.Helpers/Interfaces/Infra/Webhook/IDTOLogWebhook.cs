using System;

namespace Talledex.UAU.Interfaces.Infra.Webhook
{
    /// <summary>
    /// One delivery attempt of a webhook.
    /// </summary>
    public interface IDTOLogWebhook
    {
        int Codigo_logwk { get; set; }
        DateTime Data_logwk { get; set; }
        string UrlRequest_logwk { get; set; }
        string StatusRequest_logwk { get; set; }
        string PayloadBody_logwk { get; set; }
        string PayloadResponse_logwk { get; set; }
        int CodEvRequest_logwk { get; set; }
        int CodWebhook_logwk { get; set; }
    }
}
