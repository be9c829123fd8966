/*
 * Maps rows of table LogWebhook, keyed only by Codigo_logwk; StatusRequest_logwk is a string
 * rather than a number, so a value such as 200 is held as text.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("LogWebhook")]
    public interface ILogWebhook : IDataBase
    {
        [Key]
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
