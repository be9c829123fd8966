/*
 * Maps a row of the Questionario table, marked by the two ExplicitKey properties NumForm_Quest and
 * Identificador_Quest, with two dates and a user name. All five properties are DataMembers.
 * Equality compares all five through the IQuestionario interface, and GetHashCode folds the same
 * five in the same order.
 */
#pragma warning disable 1591

namespace Talledex.UAU.Dal.Entity.Models
{
    using System;
    using System.Runtime.Serialization;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;
    using Talledex.UAU.Dal.Dapper.Attributes;

    [DataContract]
    [Table("Questionario")]
    public class Questionario : IEquatable<IQuestionario>, IQuestionario
    {
        [DataMember(Name = "NumForm_Quest")]
        [ExplicitKey]
        public short NumForm_Quest { get; set; }

        /// <summary>
        /// This DateTime is compared in full, time of day included, so two instances whose
        /// DataCad_Quest values are one second apart are unequal.
        /// </summary>
        [DataMember(Name = "DataCad_Quest")]
        public DateTime DataCad_Quest { get; set; }

        [DataMember(Name = "UsrCad_Quest")]
        public string UsrCad_Quest { get; set; }

        [DataMember(Name = "Identificador_Quest")]
        [ExplicitKey]
        public string Identificador_Quest { get; set; }

        [DataMember(Name = "DataAplica_Quest")]
        public DateTime DataAplica_Quest { get; set; }

        public override bool Equals(object obj)
        {
            // The cast turns null, and any object outside IQuestionario, into null, which yields
            // false.
            return this.Equals(obj as IQuestionario);
        }

        public bool Equals(IQuestionario other)
        {
            if (other == null)
                return false;

            // Compares, through the interface, the five properties hashed in GetHashCode.
            return this.NumForm_Quest == other.NumForm_Quest
                && this.DataCad_Quest == other.DataCad_Quest
                && this.UsrCad_Quest == other.UsrCad_Quest
                && this.Identificador_Quest == other.Identificador_Quest
                && this.DataAplica_Quest == other.DataAplica_Quest;
        }

        public override int GetHashCode()
        {
            var hashCode = HashCode.Start;
            hashCode = hashCode.Hash(this.NumForm_Quest);
            hashCode = hashCode.Hash(this.DataCad_Quest);
            // Two null UsrCad_Quest values count as equal in Equals, since string == is true for
            // null == null.
            hashCode = hashCode.Hash(this.UsrCad_Quest);
            hashCode = hashCode.Hash(this.Identificador_Quest);
            hashCode = hashCode.Hash(this.DataAplica_Quest);

            return hashCode.GetHashCode();
        }
    }
}
