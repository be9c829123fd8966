/*
 * Holds one row of the PlanilhaCronograma table as a data contract keyed by six [Key]-marked
 * properties. Equals(object) forwards to the typed Equals, which compares the six key fields plus
 * Qtde_plm. GetHashCode hashes those same seven fields, so equal instances hash alike.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("PlanilhaCronograma")]
    [DataContract]
    public class PlanilhaCronograma : IPlanilhaCronograma
    {
        /// <summary>
        /// Company, work, budget, service, item and period together form the key, since several
        /// rows of one company differ by work, budget, item and period.
        /// </summary>
        [Key]
        [DataMember(Name = "Empresa_plm")]
        public Int16 Empresa_plm { get; set; }

        /// <summary>
        /// String key parts are compared ordinally and case-sensitively, so two Obra_plm values
        /// differing only in letter case form different rows in equality.
        /// </summary>
        [Key]
        [DataMember(Name = "Obra_plm")]
        public string Obra_plm { get; set; }

        [Key]
        [DataMember(Name = "NumOrca_plm")]
        public Int32 NumOrca_plm { get; set; }

        [Key]
        [DataMember(Name = "Serv_plm")]
        public string Serv_plm { get; set; }

        [Key]
        [DataMember(Name = "Item_plm")]
        public string Item_plm { get; set; }

        /// <summary>
        /// DateTime key comparison ignores Kind and compares ticks, so the same date with different
        /// times of day is a different period.
        /// </summary>
        [Key]
        [DataMember(Name = "Periodo_plm")]
        public DateTime Periodo_plm { get; set; }

        /// <summary>
        /// Qtde_plm is not a key, yet it takes part in equality and the hash. Two rows with the
        /// same key but different quantities are unequal.
        /// </summary>
        [DataMember(Name = "Qtde_plm")]
        public double Qtde_plm { get; set; }

        /// <summary>
        /// Null, or an object not implementing IPlanilhaCronograma, becomes null through the
        /// as-cast and yields false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IPlanilhaCronograma);
        }
        public bool Equals(IPlanilhaCronograma other)
        {
            if (((object)other) == null) return false;
            // Qtde_plm uses double.Equals instead of ==, so NaN equals NaN here, and 0.0 equals
            // -0.0.
            return this.Empresa_plm == other.Empresa_plm
                && this.Obra_plm == other.Obra_plm
                && this.NumOrca_plm == other.NumOrca_plm
                && this.Serv_plm == other.Serv_plm
                && this.Item_plm == other.Item_plm
                && this.Periodo_plm == other.Periodo_plm
                && this.Qtde_plm.Equals(other.Qtde_plm);
        }

        /// <summary>
        /// Serve como uma função hash padrão.
        /// </summary>
        /// <returns>
        /// Um código hash para o objeto atual.
        ///   </returns>
        public override int GetHashCode()
        {
            var hash = HashCode.Start;
            hash = hash.Hash(this.Empresa_plm);
            hash = hash.Hash(this.Obra_plm);
            hash = hash.Hash(this.NumOrca_plm);
            hash = hash.Hash(this.Serv_plm);
            hash = hash.Hash(this.Item_plm);
            hash = hash.Hash(this.Periodo_plm);
            // Hashing the quantity keeps the hash consistent with Equals. Changing Qtde_plm while
            // the object sits in a hashed collection moves it to a different bucket.
            hash = hash.Hash(this.Qtde_plm);

            return (Int32)hash;
        }
    }
}
