/*
 * Maps one logged webhook request, keyed by Codigo_logwk, with its time, URL, status text, and
 * request and response payloads. The typed Equals compares all eight properties. Equals(object)
 * casts to ILogWebhook and passes the result to that overload. GetHashCode combines the same eight
 * values in declaration order, so equal objects hash alike.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  /// <summary>
  /// Webhook call log row keyed by Codigo_logwk. CodEvRequest_logwk and CodWebhook_logwk hold codes
  /// of the event and the webhook.
  /// </summary>
  [TableAttribute("LogWebhook")]
  [DataContract]
  public class LogWebhook : IEquatable<ILogWebhook>, ILogWebhook, IDataBase
  {
    /// <summary>
    /// Codigo_logwk is the table key through KeyAttribute, yet equality does not rest on it alone.
    /// Two log entries with the same code but different payloads compare unequal.
    /// </summary>
    [KeyAttribute]
    [DataMember(Name = "Codigo_logwk")]
    public int Codigo_logwk { get; set; }

    [DataMember(Name = "Data_logwk")]
    public DateTime Data_logwk { get; set; }

    [DataMember(Name = "UrlRequest_logwk")]
    public String UrlRequest_logwk { get; set; }

    [DataMember(Name = "StatusRequest_logwk")]
    public String StatusRequest_logwk { get; set; }

    [DataMember(Name = "PayloadBody_logwk")]
    public String PayloadBody_logwk { get; set; }

    [DataMember(Name = "PayloadResponse_logwk")]
    public String PayloadResponse_logwk { get; set; }

    [DataMember(Name = "CodEvRequest_logwk")]
    public int CodEvRequest_logwk { get; set; }

    [DataMember(Name = "CodWebhook_logwk")]
    public int CodWebhook_logwk { get; set; }

    public bool Equals(ILogWebhook other)
    {
      // Casting to object makes this a plain reference test against null.
      if ((object) other == null)
      {
        return false;
      }

      // Compares every field that GetHashCode folds in.
      return Codigo_logwk == other.Codigo_logwk
        && Data_logwk == other.Data_logwk
        && UrlRequest_logwk == other.UrlRequest_logwk
        && StatusRequest_logwk == other.StatusRequest_logwk
        && PayloadBody_logwk == other.PayloadBody_logwk
        && PayloadResponse_logwk == other.PayloadResponse_logwk
        && CodEvRequest_logwk == other.CodEvRequest_logwk
        && CodWebhook_logwk == other.CodWebhook_logwk;
    }

    public override bool Equals(object obj)
    {
      // A null argument, or an object that does not implement ILogWebhook, turns into null here
      // and returns false.
      return Equals(obj as ILogWebhook);
    }

    /// <summary>
    /// Request and response payloads are hashed too, so large bodies make every GetHashCode and
    /// Equals call proportionally costly.
    /// </summary>
    public override int GetHashCode()
    {
      // Changing any of the eight properties after the object is placed in a hash set or used as a
      // dictionary key changes this value, so the entry can no longer be found.
      var hashCode = HashCode.Start;
      hashCode = hashCode.Hash(Codigo_logwk);
      hashCode = hashCode.Hash(Data_logwk);
      hashCode = hashCode.Hash(UrlRequest_logwk);
      hashCode = hashCode.Hash(StatusRequest_logwk);
      hashCode = hashCode.Hash(PayloadBody_logwk);
      hashCode = hashCode.Hash(PayloadResponse_logwk);
      hashCode = hashCode.Hash(CodEvRequest_logwk);
      hashCode = hashCode.Hash(CodWebhook_logwk);
      return hashCode;
    }
  }
}
