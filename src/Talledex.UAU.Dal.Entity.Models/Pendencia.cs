/*
 * Maps a row of the Pendencia table, marked by three ExplicitKey properties (QuemR_Pen, QdoL_pen
 * and Num_pen), with text, date, flag and company fields alongside. DataContract serialization
 * carries every property except DataAtivacao_pen, while equality and hashing use all sixteen, key
 * and non-key fields alike. Equals(object) funnels into the typed Equals, and GetHashCode walks
 * the same sixteen properties in the same order, so instances that compare equal get the same
 * hash.
 */
#pragma warning disable 1591

namespace Talledex.UAU.Dal.Entity.Models
{
    using System;
    using System.Runtime.Serialization;
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;

    [DataContract]
    [Table("Pendencia")]
    public class Pendencia : IEquatable<IPendencia>, IPendencia, IDataBase
    {
        /// <summary>
        /// This is the first of the three ExplicitKey properties; two instances with the same three
        /// key values still differ in Equals if any other field differs.
        /// </summary>
        [DataMember(Name = "QuemR_Pen")]
        [ExplicitKey]
        public string QuemR_Pen { get; set; }

        [DataMember(Name = "QdoL_pen")]
        [ExplicitKey]
        public DateTime QdoL_pen { get; set; }

        [DataMember(Name = "Num_pen")]
        [ExplicitKey]
        public short Num_pen { get; set; }

        [DataMember(Name = "Desc_pen")]
        public string Desc_pen { get; set; }

        [DataMember(Name = "QuemL_pen")]
        public string QuemL_pen { get; set; }

        /// <summary>
        /// This is a non-nullable DateTime, so an unset date holds DateTime.MinValue, and two such
        /// values compare equal in Equals.
        /// </summary>
        [DataMember(Name = "QdoR_pen")]
        public DateTime QdoR_pen { get; set; }

        [DataMember(Name = "DtPrev_pen")]
        public DateTime DtPrev_pen { get; set; }

        /// <summary>
        /// It is stored as a byte, so only 0 to 255 fit, and Equals compares the raw number.
        /// </summary>
        [DataMember(Name = "Status_pen")]
        public byte Status_pen { get; set; }

        [DataMember(Name = "ComEmail_pen")]
        public byte ComEmail_pen { get; set; }

        [DataMember(Name = "NumDoc_pen")]
        public string NumDoc_pen { get; set; }

        [DataMember(Name = "Empresa_pen")]
        public short Empresa_pen { get; set; }

        [DataMember(Name = "DtAviso_pen")]
        public DateTime DtAviso_pen { get; set; }

        /// <summary>
        /// DateTime equality compares full ticks, so HrAviso_pen values that share a clock time but
        /// fall on different dates are not equal.
        /// </summary>
        [DataMember(Name = "HrAviso_pen")]
        public DateTime HrAviso_pen { get; set; }

        [DataMember(Name = "CodCateg_pen")]
        public string CodCateg_pen { get; set; }

        [DataMember(Name = "Obs_pen")]
        public string Obs_pen { get; set; }

        /// <summary>
        /// Has no DataMember, so it is left out of serialization, yet it still feeds the hash and
        /// equality.
        /// </summary>
        public DateTime DataAtivacao_pen { get; set; }

        public override bool Equals(object obj)
        {
            // The as-cast passes null, and any object not implementing IPendencia, to the typed
            // overload as null, which returns false.
            return this.Equals(obj as IPendencia);
        }

        public bool Equals(IPendencia other)
        {
            // A null argument is never equal. Below, strings are compared with ==, which is
            // ordinal and case-sensitive, so "abc" and "ABC" make two instances unequal.
            if (other == null)
                return false;

            // Equality is decided by comparing every field that GetHashCode folds in.
            return this.QuemR_Pen == other.QuemR_Pen
                && this.QdoL_pen == other.QdoL_pen
                && this.Num_pen == other.Num_pen
                && this.Desc_pen == other.Desc_pen
                && this.QuemL_pen == other.QuemL_pen
                && this.QdoR_pen == other.QdoR_pen
                && this.DtPrev_pen == other.DtPrev_pen
                && this.Status_pen == other.Status_pen
                && this.ComEmail_pen == other.ComEmail_pen
                && this.NumDoc_pen == other.NumDoc_pen
                && this.Empresa_pen == other.Empresa_pen
                && this.DtAviso_pen == other.DtAviso_pen
                && this.HrAviso_pen == other.HrAviso_pen
                && this.CodCateg_pen == other.CodCateg_pen
                && this.Obs_pen == other.Obs_pen
                && this.DataAtivacao_pen == other.DataAtivacao_pen;
        }

        public override int GetHashCode()
        {
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(this.QuemR_Pen);
            hashCode = hashCode.Hash(this.QdoL_pen);
            hashCode = hashCode.Hash(this.Num_pen);
            hashCode = hashCode.Hash(this.Desc_pen);
            hashCode = hashCode.Hash(this.QuemL_pen);
            hashCode = hashCode.Hash(this.QdoR_pen);
            hashCode = hashCode.Hash(this.DtPrev_pen);
            hashCode = hashCode.Hash(this.Status_pen);
            hashCode = hashCode.Hash(this.ComEmail_pen);
            hashCode = hashCode.Hash(this.NumDoc_pen);
            hashCode = hashCode.Hash(this.Empresa_pen);
            hashCode = hashCode.Hash(this.DtAviso_pen);
            hashCode = hashCode.Hash(this.HrAviso_pen);
            hashCode = hashCode.Hash(this.CodCateg_pen);
            hashCode = hashCode.Hash(this.Obs_pen);
            hashCode = hashCode.Hash(this.DataAtivacao_pen);

            return hashCode.GetHashCode();
        }
    }
}
