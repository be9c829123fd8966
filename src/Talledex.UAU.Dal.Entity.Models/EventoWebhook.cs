/*
 * Maps a row of the EventoWebhook table to a serializable object keyed by Codigo_ewk.
 * Equals(object) casts to IEventoWebhook and passes the result to the typed overload, whose
 * comparison matches the values that GetHashCode combines.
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
  /// Webhook event catalogue row keyed by Codigo_ewk. Equality compares all three fields.
  /// </summary>
  [TableAttribute("EventoWebhook")]
  [DataContract]
  public class EventoWebhook : IEquatable<IEventoWebhook>, IEventoWebhook, IDataBase
  {
    [KeyAttribute]
    [DataMember(Name = "Codigo_ewk")]
    public int Codigo_ewk { get; set; }

    [DataMember(Name = "Evento_ewk")]
    public String Evento_ewk { get; set; }

    [DataMember(Name = "Descricao_ewk")]
    public String Descricao_ewk { get; set; }

    public override bool Equals(object obj)
    {
      // A null argument, or one that does not implement IEventoWebhook, becomes null here and
      // yields false. An object of another class that implements the interface can still compare
      // equal.
      return Equals(obj as IEventoWebhook);
    }

    public bool Equals(IEventoWebhook other)
    {
      if (ReferenceEquals(other, null))
      {
        return false;
      }

      // Compares the three fields that GetHashCode combines.
      return Codigo_ewk == other.Codigo_ewk
        && Evento_ewk == other.Evento_ewk
        && Descricao_ewk == other.Descricao_ewk;
    }

    public override int GetHashCode()
    {
      var hashCode = HashCode.Start;
      // Changing any of these properties while the object is in a hash set or is a dictionary key
      // leaves it in the wrong bucket.
      hashCode = hashCode.Hash(Codigo_ewk);
      hashCode = hashCode.Hash(Evento_ewk);
      hashCode = hashCode.Hash(Descricao_ewk);
      return hashCode;

    }
  }
}
