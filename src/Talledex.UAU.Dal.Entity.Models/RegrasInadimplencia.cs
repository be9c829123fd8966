/*
 * Maps a row of the RegrasInadimplencia table, marked Key by Id_rin. It holds a description,
 * NumInt_rin, the UsrCad/DtCad and UsrAlt/DtAlt pairs and two byte flags. Value equality and
 * GetHashCode cover all nine properties in the same order, and Equals(object) passes through the
 * typed overload. ToString writes the properties into a brace-wrapped text of quoted and unquoted
 * values for display.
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
    [Table("RegrasInadimplencia")]
    public class RegrasInadimplencia : IEquatable<IRegrasInadimplencia>, IRegrasInadimplencia, IDataBase
    {
        [DataMember(Name = "Id_rin")]
        [Key]
        public long Id_rin { get; set; }

        [DataMember(Name = "DescRegraInad_rin")]
        public string DescRegraInad_rin { get; set; }

        [DataMember(Name = "NumInt_rin")]
        public int NumInt_rin { get; set; }
        
        [DataMember(Name = "UsrCad_rin")]
        public string UsrCad_rin { get; set; }

        [DataMember(Name = "DtCad_rin")]
        public DateTime DtCad_rin { get; set; }
        
        [DataMember(Name = "UsrAlt_rin")]
        public string UsrAlt_rin { get; set; }

        /// <summary>
        /// DtAlt_rin is nullable. Through the lifted == on DateTime?, Equals treats two nulls as
        /// equal and a null as unequal to any date.
        /// </summary>
        [DataMember(Name = "DtAlt_rin")]
        public DateTime? DtAlt_rin { get; set; }
        
        [DataMember(Name = "Ativo_rin")]
        public byte Ativo_rin { get; set; }
        
        [DataMember(Name = "TipoRegra_rin")]
        public byte TipoRegra_rin { get; set; }

        public override int GetHashCode()
        {
            // All nine properties feed the hash and Equals. A new property must be added to both,
            // or it is left out of equality.
            var hashCode = HashCode.Start;
            // Id_rin is hashed like the rest, so two instances with the same data but different
            // ids hash and compare differently.
            hashCode = hashCode.Hash(this.Id_rin);
            hashCode = hashCode.Hash(this.DescRegraInad_rin);
            hashCode = hashCode.Hash(this.NumInt_rin);
            hashCode = hashCode.Hash(this.UsrCad_rin);
            hashCode = hashCode.Hash(this.DtCad_rin);
            hashCode = hashCode.Hash(this.UsrAlt_rin);
            hashCode = hashCode.Hash(this.DtAlt_rin);
            hashCode = hashCode.Hash(this.Ativo_rin);
            hashCode = hashCode.Hash(this.TipoRegra_rin);

            return hashCode.GetHashCode(); 
        }

        public override bool Equals(object obj)
        {
            // The cast turns null, and any object outside IRegrasInadimplencia, into null, which
            // the typed Equals rejects.
            return this.Equals(obj as IRegrasInadimplencia);
        }

        public bool Equals(IRegrasInadimplencia other)
        {
            if (other == null)
                return false;

            // Compares every property that GetHashCode combines.
            return this.Id_rin == other.Id_rin
                && this.DescRegraInad_rin == other.DescRegraInad_rin
                && this.NumInt_rin == other.NumInt_rin
                && this.UsrCad_rin == other.UsrCad_rin
                && this.DtCad_rin == other.DtCad_rin
                && this.UsrAlt_rin == other.UsrAlt_rin
                && this.DtAlt_rin == other.DtAlt_rin
                && this.Ativo_rin == other.Ativo_rin
                && this.TipoRegra_rin == other.TipoRegra_rin;
        }

        /// <summary>
        /// Builds a JSON-like string for display. Values are not escaped, so the output is not
        /// meant to be parsed.
        /// </summary>
        public override string ToString()
        {
            // Null strings and a null DtAlt_rin are written as an empty pair of quotes, since
            // AppendFormat formats null as empty text. Dates follow the current culture's format.
            StringBuilder sbResult = new StringBuilder();

            // Example: Id_rin 3, NumInt_rin 7 and Ativo_rin 1 give
            // {"Id_rin":3,...,"NumInt_rin":"7",...,"Ativo_rin":1,...}. NumInt_rin is quoted though
            // it is a number, while Id_rin and the two bytes are not.
            sbResult
                .Append("{")
                .AppendFormat("\"Id_rin\":{0}", this.Id_rin)
                .AppendFormat(",\"DescRegraInad_rin\":\"{0}\"", this.DescRegraInad_rin)
                .AppendFormat(",\"NumInt_rin\":\"{0}\"", this.NumInt_rin)
                .AppendFormat(",\"UsrCad_rin\":\"{0}\"", this.UsrCad_rin)
                .AppendFormat(",\"DtCad_rin\":\"{0}\"", this.DtCad_rin)
                .AppendFormat(",\"UsrAlt_rin\":\"{0}\"", this.UsrAlt_rin)
                .AppendFormat(",\"DtAlt_rin\":\"{0}\"", this.DtAlt_rin)
                .AppendFormat(",\"Ativo_rin\":{0}", this.Ativo_rin.ToString())
                .AppendFormat(",\"TipoRegra_rin\":{0}", this.TipoRegra_rin.ToString())
                .Append("}");

            return sbResult.ToString();
        }
    }
}
