/*
 * Data-contract class for the NotasFiscaisAprovadas table, keyed by the int Num_nfa via
 * KeyAttribute, with only non-nullable fields and reference equality, since Equals and GetHashCode
 * are not overridden.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;


namespace Talledex.UAU.Dal.Entity.Models
{
  [TableAttribute("NotasFiscaisAprovadas")]
  [DataContract]
  public class NotasFiscaisAprovadas : INotasFiscaisAprovadas
  {
    [KeyAttribute]
    [DataMember(Name = "Num_nfa")]
    public int Num_nfa { get; set; }

    [DataMember(Name = "Empresa_nfa")]
    public short Empresa_nfa { get; set; }

    [DataMember(Name = "Data_nfa")]
    public DateTime Data_nfa { get; set; }

    [DataMember(Name = "Quantidade_nfa")]
    public int Quantidade_nfa { get; set; }
  }
}
