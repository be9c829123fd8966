using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Tax situation code mapped to the SituacaoTributaria table, keyed by Num_st.
    /// </summary>
    [DataContract]
    [Table("SituacaoTributaria")]
    public class SituacaoTributaria : ISituacaoTributaria
    {
        [Key]
        [DataMember(Name = "Num_st")]
        public int Num_st { get; set; }

        [DataMember(Name = "Codigo_st")]
        public string Codigo_st { get; set; }

        [DataMember(Name = "Descricao_st")]
        public string Descricao_st { get; set; }

        [DataMember(Name = "Tipo_st")]
        public byte Tipo_st { get; set; }

        [DataMember(Name = "AtInat_st")]
        public byte AtInat_st { get; set; }

        [DataMember(Name = "DataCad_st")]
        public DateTime DataCad_st { get; set; }

        [DataMember(Name = "UsrCad_st")]
        public string UsrCad_st { get; set; }

        [DataMember(Name = "ExigeTributacao_st")]
        public bool ExigeTributacao_st { get; set; }

        /// <summary>
        /// The field hashes are combined with XOR, so equal fields cancel each other out, and
        /// swapping two values of the same type gives the same result. Null string fields
        /// contribute zero to the hash.
        /// Equals is not overridden, so equality stays by reference even though this hash is value
        /// based.
        /// </summary>
        public override int GetHashCode()
        {
            return Num_st.GetHashCode()
                   ^ (Codigo_st?.GetHashCode() ?? 0)
                   ^ (Descricao_st?.GetHashCode() ?? 0)
                   ^ Tipo_st.GetHashCode()
                   ^ AtInat_st.GetHashCode()
                   ^ DataCad_st.GetHashCode()
                   ^ (UsrCad_st?.GetHashCode() ?? 0)
                   ^ ExigeTributacao_st.GetHashCode();
        }
    }
}
