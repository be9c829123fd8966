/*
 * A data-contract entity of seven auto-properties, with a Table attribute naming
 * ParcelasMeioRecebimento and Num_Pmr marked as Key. Equals(object) narrows its argument to the
 * interface and defers to the typed Equals, which compares every property with ==. GetHashCode
 * chains the same properties through the HashCode helper before casting the result to int.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("ParcelasMeioRecebimento")]
    [DataContract]
    public class ParcelasMeioRecebimento : IEquatable<IParcelasMeioRecebimento>, IParcelasMeioRecebimento
    {
        /// <summary>
        /// Num_Pmr is only one of the compared fields, so two instances that share it but differ
        /// elsewhere, for example in DataCad_Pmr, are unequal.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_Pmr")]
        public long Num_Pmr { get; set; }
        
        [DataMember(Name = "NumMdr_Pmr")]
        public int NumMdr_Pmr { get; set; }
        
        [DataMember(Name = "TipoPar_Pmr")]
        public string TipoPar_Pmr { get; set; }
        
        [DataMember(Name = "Empresa_Pmr")]
        public short Empresa_Pmr { get; set; }
        
        [DataMember(Name = "Obra_Pmr")]
        public string Obra_Pmr { get; set; }
        
        [DataMember(Name = "UsrCad_Pmr")]
        public string UsrCad_Pmr { get; set; }
        
        /// <summary>
        /// DateTime equality needs identical ticks, so a date that has lost sub-second precision no
        /// longer equals the original.
        /// </summary>
        [DataMember(Name = "DataCad_Pmr")]
        public DateTime DataCad_Pmr { get; set; }

        /// <summary>
        /// Null, and objects not implementing IParcelasMeioRecebimento, arrive at the typed Equals
        /// as null and yield false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IParcelasMeioRecebimento);
        }

        public bool Equals(IParcelasMeioRecebimento other)
        {
            if (other == null)
            {
                return false;
            }

            return Num_Pmr == other.Num_Pmr
                && NumMdr_Pmr == other.NumMdr_Pmr
                && TipoPar_Pmr == other.TipoPar_Pmr
                && Empresa_Pmr == other.Empresa_Pmr
                && Obra_Pmr == other.Obra_Pmr
                && UsrCad_Pmr == other.UsrCad_Pmr
                && DataCad_Pmr == other.DataCad_Pmr;
        }

        /// <summary>
        /// All properties, including the key and the registration date, are hashed, and Equals
        /// compares the same properties. Add any new property to both.
        /// </summary>
        public override int GetHashCode()
        {
            HashCode hashCode = HashCode.Start;
            hashCode = hashCode.Hash(Num_Pmr);
            hashCode = hashCode.Hash(NumMdr_Pmr);
            hashCode = hashCode.Hash(TipoPar_Pmr);
            hashCode = hashCode.Hash(Empresa_Pmr);
            hashCode = hashCode.Hash(Obra_Pmr);
            hashCode = hashCode.Hash(UsrCad_Pmr);
            hashCode = hashCode.Hash(DataCad_Pmr);
            return (int)hashCode;
        }

    }
}
