/*
 * Data-contract class for the FormaPagamentoEletronico table with a long key, Num_fpe, and value
 * equality over all five fields. Equals(object) funnels through the interface overload, and
 * GetHashCode combines the same fields that Equals compares, so objects that compare equal also
 * hash alike.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
  [TableAttribute("FormaPagamentoEletronico")]
  [DataContract]
  public class FormaPagamentoEletronico : IEquatable<IFormaPagamentoEletronico>, IFormaPagamentoEletronico, IDataBase
  {
    [KeyAttribute]
    [DataMember(Name = "Num_fpe")]
    public long Num_fpe { get; set; }

    [DataMember(Name = "NumBanco_fpe")]
    public int NumBanco_fpe { get; set; }

    [DataMember(Name = "CodForma_fpe")]
    public String CodForma_fpe { get; set; }

    [DataMember(Name = "DescricaoForma_fpe")]
    public String DescricaoForma_fpe { get; set; }

    [DataMember(Name = "AtInat_fpe")]
    public Boolean AtInat_fpe { get; set; }

    public override int GetHashCode()
    {
      // Every property is settable and feeds the hash, so changing one after the object is placed
      // in a HashSet or used as a dictionary key leaves it in the wrong bucket.
      var hashCode = HashCode.Start;
      hashCode = hashCode.Hash(Num_fpe);
      hashCode = hashCode.Hash(NumBanco_fpe);
      hashCode = hashCode.Hash(CodForma_fpe);
      hashCode = hashCode.Hash(DescricaoForma_fpe);
      hashCode = hashCode.Hash(AtInat_fpe);
      // The hash, like Equals, covers the key and every other field, so two rows with the same key
      // but different descriptions compare unequal.
      return hashCode;
    }

    public override bool Equals(object obj)
    {
      // The as cast yields null for any object not implementing IFormaPagamentoEletronico, and the
      // interface overload turns that null into false.
      return this.Equals(obj as IFormaPagamentoEletronico);
    }

    public bool Equals(IFormaPagamentoEletronico other)
    {
      if ((object)other == null)
      {
        return false;
      }

      // Compares the five fields that GetHashCode combines.
      return Num_fpe == other.Num_fpe
        && NumBanco_fpe == other.NumBanco_fpe
        && CodForma_fpe == other.CodForma_fpe
        && DescricaoForma_fpe == other.DescricaoForma_fpe
        && AtInat_fpe == other.AtInat_fpe;
    }
  }
}
