/*
 * Maps one row of the VendaCarteira table to a data-contract class of twenty-eight public
 * properties. They cover contract identity, dates, approval and disapproval stamps, financial
 * options and optional references. Id_vc is the only property marked [Key], yet equality and
 * hashing cover every field, so two objects with the same key but one changed value are not equal.
 * Equals(object) casts to IVendaCarteira and delegates to the typed Equals, which lists fields in
 * the same order GetHashCode hashes them.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendaCarteira")]
    [DataContract]
    public class VendaCarteira : IEquatable<IVendaCarteira>, IVendaCarteira
    {
        #region Properties
        /// <summary>
        /// [Key] marks Id_vc for the Dapper attributes only. It gets no special treatment in
        /// Equals, where it is merely the first field compared.
        /// </summary>
        [Key]
        [DataMember(Name = "Id_vc")]
        public System.Int32 Id_vc { get; set; }
        [DataMember(Name = "Anexos_vc")]
        public System.Nullable<System.Byte> Anexos_vc { get; set; }
        /// <summary>
        /// StatusContrato_vc is a non-nullable byte, so it is 0 unless set, while Anexos_vc above
        /// it can be null.
        /// </summary>
        [DataMember(Name = "StatusContrato_vc")]
        public System.Byte StatusContrato_vc { get; set; }
        [DataMember(Name = "NumeroContrato_vc")]
        public System.String NumeroContrato_vc { get; set; }
        [DataMember(Name = "Descricao_vc")]
        public System.String Descricao_vc { get; set; }
        [DataMember(Name = "Empresa_vc")]
        public System.Int16 Empresa_vc { get; set; }
        /// <summary>
        /// The contract, sale, registration and due-date range fields are non-nullable DateTime
        /// values. They default to DateTime.MinValue when unset, and DateTime == compares ticks
        /// without regard to Kind.
        /// </summary>
        [DataMember(Name = "DataContrato_vc")]
        public System.DateTime DataContrato_vc { get; set; }
        [DataMember(Name = "CompradorCarteira_vc")]
        public System.Int32 CompradorCarteira_vc { get; set; }
        [DataMember(Name = "RiscoContrato_vc")]
        public System.Boolean RiscoContrato_vc { get; set; }
        [DataMember(Name = "NumMven_vc")]
        public System.Int32 NumMven_vc { get; set; }
        [DataMember(Name = "DataVenda_vc")]
        public System.DateTime DataVenda_vc { get; set; }
        [DataMember(Name = "ObraVenda_vc")]
        public System.String ObraVenda_vc { get; set; }
        [DataMember(Name = "SomarDespesaVenda_vc")]
        public System.Boolean SomarDespesaVenda_vc { get; set; }
        [DataMember(Name = "ConsiderarReceitaFinanceira_vc")]
        public System.Boolean ConsiderarReceitaFinanceira_vc { get; set; }
        [DataMember(Name = "GerarVendaAntecipacao_vc")]
        public System.Boolean GerarVendaAntecipacao_vc { get; set; }
        [DataMember(Name = "UsrCad_vc")]
        public System.String UsrCad_vc { get; set; }
        [DataMember(Name = "DataCad_vc")]
        public System.DateTime DataCad_vc { get; set; }
        [DataMember(Name = "UsrAprov_vc")]
        public System.String UsrAprov_vc { get; set; }
        /// <summary>
        /// The approval and disapproval dates are nullable, so a record not yet approved holds null
        /// here. Two such records match on these fields, but null never equals a real date.
        /// </summary>
        [DataMember(Name = "DataAprov_vc")]
        public System.Nullable<System.DateTime> DataAprov_vc { get; set; }
        [DataMember(Name = "UsrDesaprov_vc")]
        public System.String UsrDesaprov_vc { get; set; }
        [DataMember(Name = "DataDesaprov_vc")]
        public System.Nullable<System.DateTime> DataDesaprov_vc { get; set; }
        [DataMember(Name = "IdHistorico_vc")]
        public System.Nullable<System.Int32> IdHistorico_vc { get; set; }
        [DataMember(Name = "DtInicioVencimento_vc")]
        public System.DateTime DtInicioVencimento_vc { get; set; }
        [DataMember(Name = "DtFinalVencimento_vc")]
        public System.DateTime DtFinalVencimento_vc { get; set; }
        /// <summary>
        /// Valor_vc is a nullable decimal. Decimal == compares numeric value, so 10.5m and 10.50m
        /// match, but null and 0m do not.
        /// </summary>
        [DataMember(Name = "Valor_vc")]
        public System.Nullable<System.Decimal> Valor_vc { get; set; }
        [DataMember(Name = "Produto_vc")]
        public System.Nullable<System.Int32> Produto_vc { get; set; }
        [DataMember(Name = "PermitirReneg_vc")]
        public System.Boolean PermitirReneg_vc { get; set; }
        [DataMember(Name = "IdCrgc_vc")]
        public System.Nullable<System.Int32> IdCrgc_vc { get; set; }

        #endregion
        /// <summary>
        /// Produto_vc is hashed out of declaration order. The order affects only the hash value;
        /// Equals compares the same fields one by one.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
            .Hash(Id_vc)
            .Hash(Anexos_vc)
            .Hash(StatusContrato_vc)
            .Hash(NumeroContrato_vc)
            .Hash(Descricao_vc)
            .Hash(Empresa_vc)
            .Hash(DataContrato_vc)
            .Hash(CompradorCarteira_vc)
            .Hash(RiscoContrato_vc)
            .Hash(NumMven_vc)
            .Hash(DataVenda_vc)
            .Hash(ObraVenda_vc)
            .Hash(Produto_vc)
            .Hash(SomarDespesaVenda_vc)
            .Hash(ConsiderarReceitaFinanceira_vc)
            .Hash(GerarVendaAntecipacao_vc)
            .Hash(UsrCad_vc)
            .Hash(DataCad_vc)
            .Hash(UsrAprov_vc)
            .Hash(DataAprov_vc)
            .Hash(UsrDesaprov_vc)
            .Hash(DataDesaprov_vc)
            .Hash(IdHistorico_vc)
            .Hash(DtInicioVencimento_vc)
            .Hash(DtFinalVencimento_vc)
            .Hash(Valor_vc)
            .Hash(PermitirReneg_vc)
            .Hash(IdCrgc_vc);

        /// <summary>
        /// An argument that does not implement IVendaCarteira, or is null, reaches the typed Equals
        /// as null and yields false. Another class implementing the interface is compared by value.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendaCarteira);

        /// <summary>
        /// The &amp;&amp; chain follows the hash order, with Produto_vc right after ObraVenda_vc.
        /// It stops at the first mismatch, so differing Id_vc values end the comparison at the
        /// first test.
        /// </summary>
        public bool Equals(IVendaCarteira other)
        {
            // With the argument typed as the interface, == here tests for a null reference, so a
            // null argument returns false before any property access.
            if (other == null)
            {
                return false;
            }

            // Equality compares every field that GetHashCode combines, so mutating any field
            // changes the result.
            return Id_vc == other.Id_vc
                && Anexos_vc == other.Anexos_vc
                && StatusContrato_vc == other.StatusContrato_vc
                && NumeroContrato_vc == other.NumeroContrato_vc
                && Descricao_vc == other.Descricao_vc
                && Empresa_vc == other.Empresa_vc
                && DataContrato_vc == other.DataContrato_vc
                && CompradorCarteira_vc == other.CompradorCarteira_vc
                && RiscoContrato_vc == other.RiscoContrato_vc
                && NumMven_vc == other.NumMven_vc
                && DataVenda_vc == other.DataVenda_vc
                && ObraVenda_vc == other.ObraVenda_vc
                && Produto_vc == other.Produto_vc
                && SomarDespesaVenda_vc == other.SomarDespesaVenda_vc
                && ConsiderarReceitaFinanceira_vc == other.ConsiderarReceitaFinanceira_vc
                && GerarVendaAntecipacao_vc == other.GerarVendaAntecipacao_vc
                && UsrCad_vc == other.UsrCad_vc
                && DataCad_vc == other.DataCad_vc
                && UsrAprov_vc == other.UsrAprov_vc
                && DataAprov_vc == other.DataAprov_vc
                && UsrDesaprov_vc == other.UsrDesaprov_vc
                && DataDesaprov_vc == other.DataDesaprov_vc
                && IdHistorico_vc == other.IdHistorico_vc
                && DtInicioVencimento_vc == other.DtInicioVencimento_vc
                && DtFinalVencimento_vc == other.DtFinalVencimento_vc
                && Valor_vc == other.Valor_vc
                && PermitirReneg_vc == other.PermitirReneg_vc
                && IdCrgc_vc == other.IdCrgc_vc;
        }
    }
}
