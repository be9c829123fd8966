/*
 * A data-contract entity whose fourteen auto-properties hold one record, with no validation or
 * defaults beyond those of their types. Equals(object) narrows its argument to the interface and
 * passes it to the typed Equals, which compares property by property with ==. GetHashCode chains
 * the same properties in declaration order through the HashCode helper and casts the result to
 * int. Both methods read the current property values, so their results change as soon as any
 * setter runs.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("ParcFinGerada")]
    [DataContract]
    public class ParcelaFinanciamentoGerada : IEquatable<IParcelaFinanciamentoGerada>, IParcelaFinanciamentoGerada
    {
        /// <summary>
        /// Each DataMember Name repeats its property name, which fixes the serialized member name:
        /// renaming a property without also editing Name keeps the old string in the data contract.
        /// </summary>
        [DataMember(Name = "Empresa_pfg")]
        public short Empresa_pfg { get; set; }
        
        [DataMember(Name = "Obra_pfg")]
        public string Obra_pfg { get; set; }
        
        [DataMember(Name = "NumVend_pfg")]
        public int NumVend_pfg { get; set; }
        
        [DataMember(Name = "NumParc_pfg")]
        public int NumParc_pfg { get; set; }
        
        [DataMember(Name = "NumParcGer_pfg")]
        public int NumParcGer_pfg { get; set; }
        
        [DataMember(Name = "Tipo_pfg")]
        public string Tipo_pfg { get; set; }
        
        /// <summary>
        /// The DateTime properties are not nullable, so an unset one holds DateTime.MinValue rather
        /// than null.
        /// </summary>
        [DataMember(Name = "Competencia_pfg")]
        public DateTime Competencia_pfg { get; set; }
        
        [DataMember(Name = "DataVcto_pfg")]
        public DateTime DataVcto_pfg { get; set; }
        
        /// <summary>
        /// Equals compares these decimals by numeric value, so 150.5m and 150.50m count as equal
        /// despite their different scale.
        /// </summary>
        [DataMember(Name = "ValorParc_pfg")]
        public decimal ValorParc_pfg { get; set; }
        
        [DataMember(Name = "ValorFinAtual_pfg")]
        public decimal ValorFinAtual_pfg { get; set; }
        
        [DataMember(Name = "DataCad_pfg")]
        public DateTime DataCad_pfg { get; set; }
        
        [DataMember(Name = "DataCalc_pfg")]
        public DateTime DataCalc_pfg { get; set; }
        
        [DataMember(Name = "IdParamVendaFin_pfg")]
        public int IdParamVendaFin_pfg { get; set; }
        
        [DataMember(Name = "UsrCad_pfg")]
        public string UsrCad_pfg { get; set; }

        /// <summary>
        /// Every property is folded into the hash and compared in Equals. A new property must be
        /// added to both, or records that differ only in it will compare equal.
        /// </summary>
        public override int GetHashCode()
        {
            // Every input here is a settable property, so changing one while the object is a
            // dictionary key or a hash-set entry leaves it under its old hash, where lookups no
            // longer find it.
            HashCode hashCode = HashCode.Start;
            hashCode = hashCode.Hash(Empresa_pfg);
            hashCode = hashCode.Hash(Obra_pfg);
            hashCode = hashCode.Hash(NumVend_pfg);
            hashCode = hashCode.Hash(NumParc_pfg);
            hashCode = hashCode.Hash(NumParcGer_pfg);
            hashCode = hashCode.Hash(Tipo_pfg);
            hashCode = hashCode.Hash(Competencia_pfg);
            hashCode = hashCode.Hash(DataVcto_pfg);
            hashCode = hashCode.Hash(ValorParc_pfg);
            hashCode = hashCode.Hash(ValorFinAtual_pfg);
            hashCode = hashCode.Hash(DataCad_pfg);
            hashCode = hashCode.Hash(DataCalc_pfg);
            hashCode = hashCode.Hash(IdParamVendaFin_pfg);
            hashCode = hashCode.Hash(UsrCad_pfg);

            return (int)hashCode;
        }

        /// <summary>
        /// Null, and any object that does not implement IParcelaFinanciamentoGerada, becomes null
        /// under as, so both compare unequal.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IParcelaFinanciamentoGerada);
        }

        /// <summary>
        /// Strings compare with ==, which is ordinal and case-sensitive and treats two nulls as
        /// equal; DateTime == looks only at ticks, so equal tick counts match even when Kind
        /// differs.
        /// </summary>
        public bool Equals(IParcelaFinanciamentoGerada other)
        {
            if (other == null)
            {
                return false;
            }

            // Two records are equal when every hashed field matches. Any implementation of the
            // interface counts.
            return Empresa_pfg == other.Empresa_pfg
                && Obra_pfg == other.Obra_pfg
                && NumVend_pfg == other.NumVend_pfg
                && NumParc_pfg == other.NumParc_pfg
                && NumParcGer_pfg == other.NumParcGer_pfg
                && Tipo_pfg == other.Tipo_pfg
                && Competencia_pfg == other.Competencia_pfg
                && DataVcto_pfg == other.DataVcto_pfg
                && ValorParc_pfg == other.ValorParc_pfg
                && ValorFinAtual_pfg == other.ValorFinAtual_pfg
                && DataCad_pfg == other.DataCad_pfg
                && DataCalc_pfg == other.DataCalc_pfg
                && IdParamVendaFin_pfg == other.IdParamVendaFin_pfg
                && UsrCad_pfg == other.UsrCad_pfg;
        }

    }
}
