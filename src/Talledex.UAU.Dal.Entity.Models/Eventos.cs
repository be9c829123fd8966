using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  /// <summary>
  /// Event row with no key attribute. Equality compares all eight fields, so two events that
  /// differ in any of them compare unequal.
  /// </summary>
  [TableAttribute("Eventos")]
  [DataContract]
  public class Eventos : IEquatable<IEventos>, IEventos, IDataBase
  {
    [DataMember(Name = "Chave_ev")]
    public string Chave_ev { get; set; }

    [DataMember(Name = "Objeto_ev")]
    public string Objeto_ev { get; set; }

    [DataMember(Name = "Data_ev")]
    public DateTime Data_ev { get; set; }

    [DataMember(Name = "Hora_ev")]
    public DateTime Hora_ev { get; set; }

    [DataMember(Name = "Evento_ev")]
    public string Evento_ev { get; set; }

    [DataMember(Name = "Usuario_ev")]
    public string Usuario_ev { get; set; }

    [DataMember(Name = "Origem_ev")]
    public string Origem_ev { get; set; }

    [DataMember(Name = "Descricao_ev")]
    public string Descricao_ev { get; set; }


    public override bool Equals(object obj)
    {
      return Equals(obj as IEventos);
    }

    public bool Equals(IEventos other)
    {
      if (other is null)
      {
        return false;
      }

      // Compares the eight fields that GetHashCode combines.
      return Chave_ev == other.Chave_ev
        && Objeto_ev == other.Objeto_ev
        && Data_ev == other.Data_ev
        && Hora_ev == other.Hora_ev
        && Evento_ev == other.Evento_ev
        && Usuario_ev == other.Usuario_ev
        && Origem_ev == other.Origem_ev
        && Descricao_ev == other.Descricao_ev;
    }

    public override int GetHashCode()
    {
      // All eight fields feed the hash and are compared by Equals, so changing any of them
      // changes equality and any dictionary or set placement.
      HashCode hashCode = HashCode.Start;

      hashCode = hashCode.Hash(Chave_ev);
      hashCode = hashCode.Hash(Objeto_ev);
      hashCode = hashCode.Hash(Data_ev);
      hashCode = hashCode.Hash(Hora_ev);
      hashCode = hashCode.Hash(Evento_ev);
      hashCode = hashCode.Hash(Usuario_ev);
      hashCode = hashCode.Hash(Origem_ev);
      hashCode = hashCode.Hash(Descricao_ev);

      return hashCode;
    }
  }
}
