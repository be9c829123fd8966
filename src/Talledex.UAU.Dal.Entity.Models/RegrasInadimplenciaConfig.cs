/*
 * Maps a row of the RegrasInadimplenciaConfig table, marked Key by Id_ric. It holds a JSON_ric
 * text alongside IdRin_ric and the UsrCad/DtCad and UsrAlt/DtAlt pairs. Equality and hashing cover
 * all seven properties in the same order, and ToString renders them as a brace-wrapped display
 * text.
 */
#pragma warning disable 1591

namespace Talledex.UAU.Dal.Entity.Models
{
    using System;
    using System.Runtime.Serialization;
    using System.Text;
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;

    [DataContract]
    [Table("RegrasInadimplenciaConfig")]
    public class RegrasInadimplenciaConfig : IEquatable<IRegrasInadimplenciaConfig>, IRegrasInadimplenciaConfig, IDataBase
    {
        [DataMember(Name = "Id_ric")]
        [Key]
        public int Id_ric { get; set; }

        [DataMember(Name = "IdRin_ric")]
        public int IdRin_ric { get; set; }

        /// <summary>
        /// JSON_ric is held as plain text and compared with ordinal ==, so two JSON documents that
        /// differ only in spacing or key order are unequal.
        /// </summary>
        [DataMember(Name = "JSON_ric")]
        public string JSON_ric { get; set; }
        
        [DataMember(Name = "UsrCad_ric")]
        public string UsrCad_ric { get; set; }

        [DataMember(Name = "DtCad_ric")]
        public DateTime DtCad_ric { get; set; }
        
        [DataMember(Name = "UsrAlt_ric")]
        public string UsrAlt_ric { get; set; }

        /// <summary>
        /// DtAlt_ric is nullable. Two nulls compare equal in Equals, and ToString writes a null as
        /// empty quotes.
        /// </summary>
        [DataMember(Name = "DtAlt_ric")]
        public DateTime? DtAlt_ric { get; set; }

        public override int GetHashCode()
        {
            var hashCode = HashCode.Start;
            // Fields are folded in the order Equals compares them, so a new property belongs in
            // both methods.
            hashCode = hashCode.Hash(this.Id_ric);
            hashCode = hashCode.Hash(this.IdRin_ric);
            hashCode = hashCode.Hash(this.JSON_ric);
            hashCode = hashCode.Hash(this.UsrCad_ric);
            hashCode = hashCode.Hash(this.DtCad_ric);
            hashCode = hashCode.Hash(this.UsrAlt_ric);
            hashCode = hashCode.Hash(this.DtAlt_ric);

            return hashCode.GetHashCode(); 
        }

        public override bool Equals(object obj)
        {
            // Null, and any object not implementing IRegrasInadimplenciaConfig, reaches the typed
            // overload as null and yields false.
            return this.Equals(obj as IRegrasInadimplenciaConfig);
        }

        public bool Equals(IRegrasInadimplenciaConfig other)
        {
            if (other == null)
                return false;

            // Compares every property that GetHashCode combines.
            return this.Id_ric == other.Id_ric
                && this.IdRin_ric == other.IdRin_ric
                && this.JSON_ric == other.JSON_ric
                && this.UsrCad_ric == other.UsrCad_ric
                && this.DtCad_ric == other.DtCad_ric
                && this.UsrAlt_ric == other.UsrAlt_ric
                && this.DtAlt_ric == other.DtAlt_ric;
        }

        /// <summary>
        /// Written without escaping, so embedded quotes in JSON_ric pass into the output as they
        /// are.
        /// </summary>
        public override string ToString()
        {
            // Example: Id_ric 2 and IdRin_ric 5 start the text as {"Id_ric":2,"IdRin_ric":"5", so
            // IdRin_ric is quoted though Id_ric is not. Dates follow the current culture's format,
            // and null strings come out as empty quotes.
            StringBuilder sbResult = new StringBuilder();

            sbResult
                .Append("{")
                .AppendFormat("\"Id_ric\":{0}", this.Id_ric)
                .AppendFormat(",\"IdRin_ric\":\"{0}\"", this.IdRin_ric)
                .AppendFormat(",\"JSON_ric\":\"{0}\"", this.JSON_ric)
                .AppendFormat(",\"UsrCad_ric\":\"{0}\"", this.UsrCad_ric)
                .AppendFormat(",\"DtCad_ric\":\"{0}\"", this.DtCad_ric)
                .AppendFormat(",\"UsrAlt_ric\":\"{0}\"", this.UsrAlt_ric)
                .AppendFormat(",\"DtAlt_ric\":\"{0}\"", this.DtAlt_ric)
                .Append("}");

            return sbResult.ToString();
        }
    }
}
