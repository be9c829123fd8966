/*
 * Holds one row of the StatusCobranca table, with typed equality and hashing built only on
 * Codigo_stc and Desc_stc. The remaining four properties affect neither.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [DataContract]
    [Table("StatusCobranca")]
    public class StatusCobranca : IStatusCobranca, IEquatable<IStatusCobranca>
    {
        [Key]
        [DataMember(Name = "Codigo_stc")]
        public int Codigo_stc { get; set; }

        [DataMember(Name = "Desc_stc")]
        public string Desc_stc { get; set; }

        /// <summary>
        /// This property and the three after it have no DataMember attribute. Under DataContract
        /// serialization they are left out, so only the code and description travel.
        /// </summary>
        public byte Anexos_stc { get; set; }

        public byte Status_stc { get; set; }

        public DateTime DataCad_stc { get; set; }

        public string UsrCad_stc { get; set; }

        /// <summary>
        /// Compares the hashed fields only, so just Codigo_stc and Desc_stc matter.
        /// </summary>
        public bool Equals(IStatusCobranca other)
        {
            if (ReferenceEquals(other, null))
            {
                return false;
            }

            return Codigo_stc == other.Codigo_stc
                && Desc_stc == other.Desc_stc;
        }

        public override int GetHashCode()
        {
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(Codigo_stc);
            hashCode = hashCode.Hash(Desc_stc);
            return hashCode;
        }
    }
}
