using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Maps one logged request and response for registering receivables of a development block or
    /// tower to its table row. Equality compares the hashed fields, so two records are equal only
    /// when every listed field matches.
    /// </summary>
    [Table("RegistroRecebiveisQuadraTorre")]
    [DataContract]
    public class RegistroRecebiveisQuadraTorre : IEquatable<IRegistroRecebiveisQuadraTorre>, IRegistroRecebiveisQuadraTorre, IDataBase
    {
        [Key]
        [DataMember(Name = "Num_rrqt")]
        public long Num_rrqt { get; set; }

        [DataMember(Name = "DataCad_rrqt")]
        public DateTime DataCad_rrqt { get; set; }

        [DataMember(Name = "UsrCad_rrqt")]
        public string UsrCad_rrqt { get; set; }

        [DataMember(Name = "PayloadBody_rrqt")]
        public string PayloadBody_rrqt { get; set; }

        [DataMember(Name = "PayloadResponse_rrqt")]
        public string PayloadResponse_rrqt { get; set; }

        [DataMember(Name = "TipoOperacao_rrqt")]
        public string TipoOperacao_rrqt { get; set; }

        [DataMember(Name = "NumQTEmpreendimento_rrqt")]
        public long NumQTEmpreendimento_rrqt { get; set; }

        [DataMember(Name = "RefExtEmpreendimento_rrqt")]
        public string RefExtEmpreendimento_rrqt { get; set; }

        [DataMember(Name = "PayloadBodyCompleto_rrpt")]
        public string PayloadBodyCompleto_rrpt { get; set; }

        /// <summary>
        /// Records are equal when every hashed field matches; null is never equal. Any field added
        /// to the class must also be hashed and compared here, or records differing in it compare
        /// equal.
        /// </summary>
        public bool Equals(IRegistroRecebiveisQuadraTorre other) {
            if (other is null) {
                return false;
            }

            return Num_rrqt == other.Num_rrqt
                && DataCad_rrqt == other.DataCad_rrqt
                && UsrCad_rrqt == other.UsrCad_rrqt
                && PayloadBody_rrqt == other.PayloadBody_rrqt
                && PayloadResponse_rrqt == other.PayloadResponse_rrqt
                && TipoOperacao_rrqt == other.TipoOperacao_rrqt
                && NumQTEmpreendimento_rrqt == other.NumQTEmpreendimento_rrqt
                && RefExtEmpreendimento_rrqt == other.RefExtEmpreendimento_rrqt
                && PayloadBodyCompleto_rrpt == other.PayloadBodyCompleto_rrpt;
        }

        public override bool Equals(object obj) => (Equals(obj as IRegistroRecebiveisQuadraTorre));

        public override int GetHashCode()
        => HashCode.Start
        .Hash(Num_rrqt)
        .Hash(DataCad_rrqt)
        .Hash(UsrCad_rrqt)
        .Hash(PayloadBody_rrqt)
        .Hash(PayloadResponse_rrqt)
        .Hash(TipoOperacao_rrqt)
        .Hash(NumQTEmpreendimento_rrqt)
        .Hash(RefExtEmpreendimento_rrqt)
        .Hash(PayloadBodyCompleto_rrpt);
        /// <summary>
        /// Explicit implementation of the data-layer contract, returning the runtime type so a
        /// derived class reports its own type.
        /// </summary>
        Type IDataBase.GetType()
        => GetType();
    }
}
