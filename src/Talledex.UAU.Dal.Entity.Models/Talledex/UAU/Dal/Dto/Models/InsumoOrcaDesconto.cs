/*
 * Holds one row of a table named after the class, keyed by Num_ciod, serialized under names equal
 * to the property names. Equals(object) casts to IInsumoOrcaDesconto and forwards to the typed
 * Equals, which compares the seven properties that GetHashCode hashes, so equal instances share a
 * hash code.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Dto.Models
{
    [Table(nameof(InsumoOrcaDesconto))]
    [DataContract]
    public class InsumoOrcaDesconto : IEquatable<IInsumoOrcaDesconto>, IInsumoOrcaDesconto, IDataBase
    {
        [Key]
        [DataMember(Name = nameof(Num_ciod))]
        public int Num_ciod { get; set; }
        [DataMember(Name = nameof(NumInsO_ciod))]
        public int NumInsO_ciod { get; set; }
        [DataMember(Name = nameof(InsumoDesc_ciod))]
        public string InsumoDesc_ciod { get; set; }
        /// <summary>
        /// Because Equals uses double.Equals on Porc_ciod, two NaN values count as equal, where ==
        /// would call them different; exact comparison still holds, so 0.1 + 0.2 and 0.3 differ.
        /// </summary>
        [DataMember(Name = nameof(Porc_ciod))]
        public double Porc_ciod { get; set; }
        [DataMember(Name = nameof(TVenc_ciod))]
        public string TVenc_ciod { get; set; }
        [DataMember(Name = nameof(DataCad_ciod))]
        public DateTime DataCad_ciod { get; set; }
        [DataMember(Name = nameof(UsrCad_ciod))]
        public string UsrCad_ciod { get; set; }

        public override bool Equals(object obj)
        {
            // A null or non-IInsumoOrcaDesconto argument becomes null through as, and the typed
            // Equals returns false.
            return Equals(obj as IInsumoOrcaDesconto);
        }

        /// <summary>
        /// Compares, field by field, every property hashed in GetHashCode. Null returns false
        /// before any field is read.
        /// </summary>
        public bool Equals(IInsumoOrcaDesconto other)
        {
            if (other == null)
                return false;

            // Porc_ciod is a double, so it is compared with Equals, as its hash is computed.
            return this.Num_ciod == other.Num_ciod
                && this.NumInsO_ciod == other.NumInsO_ciod
                && this.InsumoDesc_ciod == other.InsumoDesc_ciod
                && this.Porc_ciod.Equals(other.Porc_ciod)
                && this.TVenc_ciod == other.TVenc_ciod
                && this.DataCad_ciod == other.DataCad_ciod
                && this.UsrCad_ciod == other.UsrCad_ciod;
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(this.Num_ciod)
                .Hash(this.NumInsO_ciod)
                .Hash(this.InsumoDesc_ciod)
                .Hash(this.Porc_ciod)
                .Hash(this.TVenc_ciod)
                .Hash(this.DataCad_ciod)
                .Hash(this.UsrCad_ciod);
        }

        Type IDataBase.GetType()
        {
            // Inside the class this resolves to object.GetType, so it returns the runtime type
            // without calling itself.
            return GetType();
        }
    }
}
