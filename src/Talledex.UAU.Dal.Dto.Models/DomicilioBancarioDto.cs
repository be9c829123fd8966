/*
 * Carries one bank-domicile record. The DataMember names set the wire form of thirteen properties,
 * and the untagged PCB, billing-pattern and company ids stay out of data-contract serialization.
 * Equality is by value across all nineteen properties. GetHashCode folds the same nineteen
 * properties, in the same order, through the helper HashCode chain, so instances that compare
 * equal yield equal hashes.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Binds the class to the DomicilioBancario table for the Dapper attribute mapping.
    /// DataContract makes serialization opt-in, so only members tagged DataMember are written or
    /// read.
    /// </summary>
    [Table("DomicilioBancario")]
    [DataContract]
    public class DomicilioBancarioDto : IDomicilioBancarioDto
    {
        /// <summary>
        /// The Name values below, not the property names, are the serialized keys. A property can
        /// be renamed without changing the wire form as long as its Name stays.
        /// </summary>
        [DataMember(Name = "tipoOperacao")]
        public String TipoOperacao { get; set; }

        [DataMember(Name = "cnpj")]
        public String Cnpj { get; set; }

        [DataMember(Name = "razaoSocial")]
        public String RazaoSocial { get; set; }

        [DataMember(Name = "referenciaExterna")]
        public String ReferenciaExterna { get; set; }

        [DataMember(Name = "banco")]
        public String Banco { get; set; }

        [DataMember(Name = "agencia")]
        public String Agencia { get; set; }

        [DataMember(Name = "dvAgencia")]
        public String DvAgencia { get; set; }

        [DataMember(Name = "conta")]
        public String Conta { get; set; }

        [DataMember(Name = "dvConta")]
        public String DvConta { get; set; }

        [DataMember(Name = "convenioCobranca")]
        public String ConvenioCobranca { get; set; }

        [DataMember(Name = "codigoCedente")]
        public String CodigoCedente { get; set; }

        [DataMember(Name = "justificativa")]
        public String Justificativa { get; set; }

        /// <summary>
        /// These four PCB fields carry no DataMember, so a data-contract round trip drops them and
        /// they come back as 0 or null.
        /// </summary>
        public Int32 NumPcb { get; set; }
        public Int32 EmpresaPcb { get; set; }
        public String DescrPcb { get; set; }
        public String CarteiraPcb { get; set; }

        /// <summary>
        /// The lower-case idSpe is serialized as "idSpe" and is compared and hashed like the rest.
        /// Because it is a string, "1" and "01" differ.
        /// </summary>
        [DataMember(Name = "idSpe")]
        public String idSpe { get; set; }

        public Int32 IdPadraoCobranca { get; set; }

        public Int32 IdEmpresa { get; set; }

        public override bool Equals(object obj)
        {
            // The as cast turns null or any non-matching type into null, which the typed overload
            // answers with false. Any implementation of the interface, not just this class, can
            // compare equal.
            return Equals(obj as IDomicilioBancarioDto);
        }

        /// <summary>
        /// Compares, field by field, exactly the fields hashed in GetHashCode.
        /// </summary>
        public bool Equals(IDomicilioBancarioDto other)
        {
            if (other == null)
            {
                return false;
            }

            // Strings compare with ==, which is ordinal and case-sensitive, and null equals null.
            // So a Banco of "001" against "1", or a null against an empty Agencia, makes two
            // records unequal.
            return Agencia == other.Agencia
                && Banco == other.Banco
                && Cnpj == other.Cnpj
                && CodigoCedente == other.CodigoCedente
                && Conta == other.Conta
                && ConvenioCobranca == other.ConvenioCobranca
                && DvAgencia == other.DvAgencia
                && DvConta == other.DvConta
                && Justificativa == other.Justificativa
                && NumPcb == other.NumPcb
                && EmpresaPcb == other.EmpresaPcb
                && DescrPcb == other.DescrPcb
                && CarteiraPcb == other.CarteiraPcb
                && RazaoSocial == other.RazaoSocial
                && ReferenciaExterna == other.ReferenciaExterna
                && TipoOperacao == other.TipoOperacao
                && IdPadraoCobranca == other.IdPadraoCobranca
                && IdEmpresa == other.IdEmpresa
                && idSpe == other.idSpe;
        }

        /// <summary>
        /// Covers every property, including the unserialized billing-pattern and company ids, so
        /// two records serialized identically can still compare unequal. A new property must be
        /// hashed here and compared in Equals to count in equality.
        /// </summary>
        public override int GetHashCode()
        {
            // Each Hash call's result is reassigned to hash, chaining the fields in the same order
            // Equals lists them.
            var hash = HashCode.Start;
            hash = hash.Hash(Agencia);
            hash = hash.Hash(Banco);
            hash = hash.Hash(Cnpj);
            hash = hash.Hash(CodigoCedente);
            hash = hash.Hash(Conta);
            hash = hash.Hash(ConvenioCobranca);
            hash = hash.Hash(DvAgencia);
            hash = hash.Hash(DvConta);
            hash = hash.Hash(Justificativa);
            hash = hash.Hash(NumPcb);
            hash = hash.Hash(EmpresaPcb);
            hash = hash.Hash(DescrPcb);
            hash = hash.Hash(CarteiraPcb);
            hash = hash.Hash(RazaoSocial);
            hash = hash.Hash(ReferenciaExterna);
            hash = hash.Hash(TipoOperacao);
            hash = hash.Hash(IdPadraoCobranca);
            hash = hash.Hash(IdEmpresa);
            hash = hash.Hash(idSpe);
            // The cast turns the helper's accumulated value into the int that GetHashCode must
            // return.
            return (int)hash;
        }
    }
}
