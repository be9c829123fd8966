/*
 * A record for the Envelopes table whose equality, hash and text form all cover the same eleven
 * properties, unlike the key-only records beside it. Because GetHashCode and Equals read the same
 * set, equal instances hash alike. Changing any property of an instance held in a hash set, or
 * used as a dictionary key, leaves it filed under its old hash. ToString writes the properties in
 * declaration order as name-value pairs.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;
using System.Text;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("Envelopes")]
    [DataContract]
    public class Envelopes : IEnvelopes
    {
        #region " Properties "

        /// <summary>
        /// Marked as the key, yet Equals compares every property, so two instances that share
        /// Num_env but differ elsewhere are unequal.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_env")]
        public virtual int Num_env { get; set; }
        [DataMember(Name = "NumInt_env")]
        public virtual int NumInt_env { get; set; }
        [DataMember(Name = "NumExterno_env")]
        public virtual string NumExterno_env { get; set; }
        [DataMember(Name = "ParametrosExterno_env")]
        public virtual string ParametrosExterno_env { get; set; }
        [DataMember(Name = "Descricao_env")]
        public virtual string Descricao_env { get; set; }
        [DataMember(Name = "UsrCad_env")]
        public virtual string UsrCad_env { get; set; }
        /// <summary>
        /// DateTime equality compares ticks alone, so a UTC value and a local value with the same
        /// ticks count as equal here.
        /// </summary>
        [DataMember(Name = "DataCad_env")]
        public virtual DateTime DataCad_env { get; set; }
        [DataMember(Name = "UsrAlt_env")]
        public virtual string UsrAlt_env { get; set; }
        /// <summary>
        /// Nullable while DataCad_env is not, so in Equals a null here matches only another null.
        /// </summary>
        [DataMember(Name = "DataAlt_env")]
        public virtual DateTime? DataAlt_env { get; set; }
        [DataMember(Name = "Status_env")]
        public virtual byte Status_env { get; set; }
        /// <summary>
        /// Unlike the other properties this one is not virtual, so a derived class cannot override
        /// it.
        /// </summary>
        [DataMember(Name = "TipoProcessoVinc_env")]
        public int? TipoProcessoVinc_env { get; set; }

        #endregion

        #region " Overrides "

        public override int GetHashCode() =>
            HashCode.Start.Hash(Num_env)
                          .Hash(NumInt_env)
                          .Hash(NumExterno_env)
                          .Hash(ParametrosExterno_env)
                          .Hash(Descricao_env)
                          .Hash(UsrCad_env)
                          .Hash(DataCad_env)
                          .Hash(UsrAlt_env)
                          .Hash(DataAlt_env)
                          .Hash(Status_env)
                          .Hash(TipoProcessoVinc_env);

        /// <summary>
        /// String comparisons in the typed Equals use ==, which compares content case-sensitively
        /// and treats two nulls as equal. A non-IEnvelopes argument becomes null through the as
        /// cast and yields false.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as IEnvelopes);
        /// <summary>
        /// Two envelopes are equal when every field that GetHashCode combines matches, so
        /// envelopes differing in any one of them compare unequal.
        /// </summary>
        public bool Equals(IEnvelopes other) => other is null ? false :
            Num_env == other.Num_env
            && NumInt_env == other.NumInt_env
            && NumExterno_env == other.NumExterno_env
            && ParametrosExterno_env == other.ParametrosExterno_env
            && Descricao_env == other.Descricao_env
            && UsrCad_env == other.UsrCad_env
            && DataCad_env == other.DataCad_env
            && UsrAlt_env == other.UsrAlt_env
            && DataAlt_env == other.DataAlt_env
            && Status_env == other.Status_env
            && TipoProcessoVinc_env == other.TipoProcessoVinc_env;

        /// <summary>
        /// JSON-like text only: no escaping of quotes in strings, so a value holding a quote makes
        /// the output unparseable JSON.
        /// </summary>
        public override string ToString()
        {
            var sb = new StringBuilder();
            // AppendFormat without a provider uses the current culture, so both dates render
            // differently from culture to culture. Numbers and Status_env are written unquoted,
            // and strings and dates in quotes. For example, with Num_env 5 and NumInt_env 7 the
            // text starts {"Num_env":5,"NumInt_env":7. A null string or a null DataAlt_env writes
            // empty quotes, and a null TipoProcessoVinc_env writes nothing after its colon.
            sb.Append("{")
                .AppendFormat("\"Num_env\":{0}", Num_env)
                .AppendFormat(",\"NumInt_env\":{0}", NumInt_env)
                .AppendFormat(",\"NumExterno_env\":\"{0}\"", NumExterno_env)
                .AppendFormat(",\"ParametrosExterno_env\":\"{0}\"", ParametrosExterno_env)
                .AppendFormat(",\"Descricao_env\":\"{0}\"", Descricao_env)
                .AppendFormat(",\"UsrCad_env\":\"{0}\"", UsrCad_env)
                .AppendFormat(",\"DataCad_env\":\"{0}\"", DataCad_env)
                .AppendFormat(",\"UsrAlt_env\":\"{0}\"", UsrAlt_env)
                .AppendFormat(",\"DataAlt_env\":\"{0}\"", DataAlt_env)
                .AppendFormat(",\"Status_env\":{0}", Status_env)
                .AppendFormat(",\"TipoProcessoVinc_env\":{0}", TipoProcessoVinc_env)
            .Append("}");

            return sb.ToString();
        }

        #endregion
    }
}
