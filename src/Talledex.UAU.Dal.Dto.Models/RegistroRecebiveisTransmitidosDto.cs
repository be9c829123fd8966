/*
 * Holds one transmitted-receivables row as string properties grouped by registration area, each
 * group pairing a full payload with an external reference, followed by person and unit keys. Every
 * property carries a DataMember name equal to its own name, so renaming a property also means
 * updating that attribute or the serialized name drifts away from it. Equals(object) casts to the
 * interface and hands off to the typed Equals, which compares twenty fields. GetHashCode chains
 * those same twenty fields through the HashCode helper, so instances that compare equal also hash
 * alike.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Transmitted receivables, one row per registration area. Each group holds the full payload
    /// and the external reference for that area. Numeric keys are kept as strings.
    /// </summary>
    [DataContract]
    public class RegistroRecebiveisTransmitidosDto : IEquatable<IRegistroRecebiveisTransmitidosDto>, IRegistroRecebiveisTransmitidosDto
    {
        #region Configuracao Domicilio
        /// <summary>
        /// Compared as a whole string, so any difference in the payload text, even whitespace or
        /// key order, makes two rows unequal.
        /// </summary>
        [DataMember(Name = "PayloadBodyCompleto_rrdb")]
        public string PayloadBodyCompleto_rrdb { get; set; }

        /// <summary>
        /// This is the only reference here named RefExtDomicilio; every other group names its
        /// reference RefExtEmpreendimento with its own suffix.
        /// </summary>
        [DataMember(Name = "RefExtDomicilio_rrdb")]
        public string RefExtDomicilio_rrdb { get; set; }

        #endregion

        #region Configuracao Empreendimento
        /// <summary>
        /// The full payload for the rre group, paired with the reference below; both take part in
        /// equality and the hash.
        /// </summary>
        [DataMember(Name = "PayloadBodyCompleto_rre")]
        public string PayloadBodyCompleto_rre { get; set; }

        [DataMember(Name = "RefExtEmpreendimento_rre")]
        public string RefExtEmpreendimento_rre { get; set; }
        #endregion

        #region Configuracao Promitente
        [DataMember(Name = "PayloadBodyCompleto_rrpt")]
        public string PayloadBodyCompleto_rrpt { get; set; }

        /// <summary>
        /// The member name and the serialized name both use the rrqt suffix, while its payload
        /// partner uses rrpt. Renaming either one changes the contract name.
        /// </summary>
        [DataMember(Name = "RefExtEmpreendimento_rrqt")]
        public string RefExtEmpreendimento_rrqt { get; set; }
        #endregion

        #region Configuracao Unidade
        /// <summary>
        /// The rru suffix is shared with the three unit keys further down, and all five rru fields
        /// decide equality.
        /// </summary>
        [DataMember(Name = "PayloadBodyCompleto_rru")]
        public string PayloadBodyCompleto_rru { get; set; }

        [DataMember(Name = "RefExtEmpreendimento_rru")]
        public string RefExtEmpreendimento_rru { get; set; }
        #endregion

        #region Configuracao Contrato
        /// <summary>
        /// The rrc group is the only one that carries sale keys besides its payload and reference.
        /// </summary>
        [DataMember(Name = "PayloadBodyCompleto_rrc")]
        public string PayloadBodyCompleto_rrc { get; set; }

        [DataMember(Name = "RefExtEmpreendimento_rrc")]
        public string RefExtEmpreendimento_rrc { get; set; }

        /// <summary>
        /// Held as a string, while the contract registration record keeps Empresa_rrc as an int, so
        /// "7" and "07" here compare unequal even though they name the same number.
        /// </summary>
        [DataMember(Name = "Empresa_rrc")]
        public string Empresa_rrc { get; set; }

        [DataMember(Name = "Obra_rrc")]
        public string Obra_rrc { get; set; }

        /// <summary>
        /// Like the other string keys, a null and an empty string count as different values in
        /// Equals.
        /// </summary>
        [DataMember(Name = "NumVenda_rrc")]
        public string NumVenda_rrc { get; set; }

        #endregion

        #region Configuração Pessoa
        /// <summary>
        /// Payload of the rpc group; compared as exact text, like every payload in this class.
        /// </summary>
        [DataMember(Name = "PayloadBodyCompleto_rpc")]
        public string PayloadBodyCompleto_rpc { get; set; }

        [DataMember(Name = "RefExtEmpreendimento_rpc")]
        public string RefExtEmpreendimento_rpc { get; set; }
        #endregion

        #region Configuração Pessoa Complemento
        [DataMember(Name = "PayloadBodyCompleto_rrm")]
        public string PayloadBodyCompleto_rrm { get; set; }

        /// <summary>
        /// PayloadBody_rrm and CodPes_rrm are serialized but left out of the hash. Two rows that
        /// differ only in these fields compare equal.
        /// </summary>
        [DataMember(Name = "PayloadBody_rrm")]
        public string PayloadBody_rrm { get; set; }

        [DataMember(Name = "CodPes_rrm")]
        public string CodPes_rrm { get; set; }

        /// <summary>
        /// Unlike CodPes_rrm, this person key takes part in both equality and the hash.
        /// </summary>
        [DataMember(Name = "cpf_pes")]
        public string cpf_pes { get; set; }
        #endregion

        #region Configuração Unidade_time
        /// <summary>
        /// The three unit keys are strings, so they compare as exact text and not as numbers.
        /// </summary>
        [DataMember(Name = "NumProdUnid_rru")]
        public string NumProdUnid_rru { get; set; }

        [DataMember(Name = "NumPerUnid_rru")]
        public string NumPerUnid_rru { get; set; }

        [DataMember(Name = "EmpresaUnid_rru")]
        public string EmpresaUnid_rru { get; set; }
        #endregion

        /// <summary>
        /// The cast succeeds for any class that implements the interface, so an instance of a
        /// different class can still compare equal field by field.
        /// </summary>
        public override bool Equals(object obj)
        {
            // The as cast turns a foreign type into null, which gives false.
            return this.Equals(obj as IRegistroRecebiveisTransmitidosDto);
        }

        /// <summary>
        /// The &amp;&amp; chain stops at the first mismatch. Two null strings match each other,
        /// while a null and an empty string do not.
        /// </summary>
        public bool Equals(IRegistroRecebiveisTransmitidosDto other)
        {
            // Without this check, reading the first field of a null argument would throw a
            // NullReferenceException.
            if (other == null)
            {
                return false;
            }

            // Only the fields hashed below decide equality, each compared in turn.
            return PayloadBodyCompleto_rrdb == other.PayloadBodyCompleto_rrdb
                && RefExtDomicilio_rrdb == other.RefExtDomicilio_rrdb
                && PayloadBodyCompleto_rre == other.PayloadBodyCompleto_rre
                && RefExtEmpreendimento_rre == other.RefExtEmpreendimento_rre
                && PayloadBodyCompleto_rrpt == other.PayloadBodyCompleto_rrpt
                && RefExtEmpreendimento_rrqt == other.RefExtEmpreendimento_rrqt
                && PayloadBodyCompleto_rru == other.PayloadBodyCompleto_rru
                && RefExtEmpreendimento_rru == other.RefExtEmpreendimento_rru
                && PayloadBodyCompleto_rrc == other.PayloadBodyCompleto_rrc
                && RefExtEmpreendimento_rrc == other.RefExtEmpreendimento_rrc
                && Empresa_rrc == other.Empresa_rrc
                && Obra_rrc == other.Obra_rrc
                && NumVenda_rrc == other.NumVenda_rrc
                && PayloadBodyCompleto_rpc == other.PayloadBodyCompleto_rpc
                && RefExtEmpreendimento_rpc == other.RefExtEmpreendimento_rpc
                && PayloadBodyCompleto_rrm == other.PayloadBodyCompleto_rrm
                && cpf_pes == other.cpf_pes
                && NumProdUnid_rru == other.NumProdUnid_rru
                && NumPerUnid_rru == other.NumPerUnid_rru
                && EmpresaUnid_rru == other.EmpresaUnid_rru;
        }

        /// <summary>
        /// Explicit IDataBase member, reachable only through an IDataBase reference.
        /// </summary>
        Type IDataBase.GetType()
        {
            // Here this.GetType() binds to object.GetType() and not to the explicit member, so the
            // call does not recurse.
            return this.GetType();
        }

        /// <summary>
        /// Hashes exactly the fields Equals compares; a field added to one list must be added to
        /// the other too, or equal rows could end up with different hashes.
        /// </summary>
        public override int GetHashCode()
        {
            // The order of the Hash calls determines the result. Reordering them changes every
            // stored or compared hash value.
            var hash = HashCode.Start
                .Hash(PayloadBodyCompleto_rrdb)
                .Hash(RefExtDomicilio_rrdb)
                .Hash(PayloadBodyCompleto_rre)
                .Hash(RefExtEmpreendimento_rre)
                .Hash(PayloadBodyCompleto_rrpt)
                .Hash(RefExtEmpreendimento_rrqt)
                .Hash(PayloadBodyCompleto_rru)
                .Hash(RefExtEmpreendimento_rru)
                .Hash(PayloadBodyCompleto_rrc)
                .Hash(RefExtEmpreendimento_rrc)
                .Hash(Empresa_rrc)
                .Hash(Obra_rrc)
                .Hash(NumVenda_rrc)
                .Hash(PayloadBodyCompleto_rpc)
                .Hash(RefExtEmpreendimento_rpc)
                .Hash(PayloadBodyCompleto_rrm)
                .Hash(cpf_pes)
                .Hash(NumProdUnid_rru)
                .Hash(NumPerUnid_rru)
                .Hash(EmpresaUnid_rru);

            return hash;
        }
    }
}
