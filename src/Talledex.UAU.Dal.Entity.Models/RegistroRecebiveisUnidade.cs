/*
 * Maps one row of the RegistroRecebiveisUnidade table to an object and gives it value equality
 * over all eleven properties. Equals(object) hands off to the typed Equals, and GetHashCode chains
 * the same eleven properties through the HashCode helper, so the two stay in step. Every property
 * is settable and takes part in the hash, so an instance's hash changes whenever any property is
 * set.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("RegistroRecebiveisUnidade")]
    [DataContract]
    public class RegistroRecebiveisUnidade : IEquatable<IRegistroRecebiveisUnidade>, IRegistroRecebiveisUnidade, IDataBase
    {

        /// <summary>
        /// Num_rru is the only property marked [Key]; every other property is an ordinary column.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_rru")]
        public int Num_rru { get; set; }

        [DataMember(Name = "DataCad_rru")]
        public DateTime DataCad_rru { get; set; }

        [DataMember(Name = "UsrCad_rru")]
        public string UsrCad_rru { get; set; }

        [DataMember(Name = "EmpresaUnid_rru")]
        public int EmpresaUnid_rru { get; set; }

        [DataMember(Name = "NumProdUnid_rru")]
        public int NumProdUnid_rru { get; set; }

        [DataMember(Name = "NumPerUnid_rru")]
        public int NumPerUnid_rru { get; set; }

        [DataMember(Name = "PayloadBody_rru")]
        public string PayloadBody_rru { get; set; }

        [DataMember(Name = "PayloadResponse_rru")]
        public string PayloadResponse_rru { get; set; }

        [DataMember(Name = "TipoOperacao_rru")]
        public string TipoOperacao_rru { get; set; }

        [DataMember(Name = "RefExtEmpreendimento_rru")]
        public string RefExtEmpreendimento_rru { get; set; }

        [DataMember(Name = "PayloadBodyCompleto_rru")]
        public string PayloadBodyCompleto_rru { get; set; }

        /// <summary>
        /// The as cast yields null for any object that does not implement
        /// IRegistroRecebiveisUnidade, so such an object compares unequal just as null does; an
        /// instance of another class implementing the interface can still compare equal.
        /// </summary>
        public override bool Equals(object obj)
            => Equals(obj as IRegistroRecebiveisUnidade);

        /// <summary>
        /// Equality compares all the fields hashed below; null is never equal. A new field left out
        /// of this comparison would not affect equality.
        /// </summary>
        public bool Equals(IRegistroRecebiveisUnidade other) {
            if (other is null) {
                return false;
            }
            // Strings compare ordinally and case-sensitively, and two null strings are equal;
            // DateTime == compares ticks only, so two values differing only in Kind still match.
            return Num_rru == other.Num_rru
                && DataCad_rru == other.DataCad_rru
                && UsrCad_rru == other.UsrCad_rru
                && EmpresaUnid_rru == other.EmpresaUnid_rru
                && NumProdUnid_rru == other.NumProdUnid_rru
                && NumPerUnid_rru == other.NumPerUnid_rru
                && PayloadBody_rru == other.PayloadBody_rru
                && PayloadResponse_rru == other.PayloadResponse_rru
                && TipoOperacao_rru == other.TipoOperacao_rru
                && RefExtEmpreendimento_rru == other.RefExtEmpreendimento_rru
                && PayloadBodyCompleto_rru == other.PayloadBodyCompleto_rru;
        }

        /// <summary>
        /// Hashes exactly the fields Equals compares, so equal records give equal hashes; don't
        /// change a record while it is a key in a dictionary or set, because its hash moves with
        /// its fields.
        /// </summary>
        public override int GetHashCode()
        => HashCode.Start
        .Hash(Num_rru)
        .Hash(DataCad_rru)
        .Hash(UsrCad_rru)
        .Hash(EmpresaUnid_rru)
        .Hash(NumProdUnid_rru)
        .Hash(NumPerUnid_rru)
        .Hash(PayloadBody_rru)
        .Hash(PayloadResponse_rru)
        .Hash(TipoOperacao_rru)
        .Hash(RefExtEmpreendimento_rru)
        .Hash(PayloadBodyCompleto_rru);
        /// <summary>
        /// Inside this explicit implementation the bare GetType() call binds to object.GetType, not
        /// back to this member, so it returns the runtime type without recursing.
        /// </summary>
        Type IDataBase.GetType()
        => GetType();

    }
}
