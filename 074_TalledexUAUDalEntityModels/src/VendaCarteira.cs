using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Header row of a portfolio sale in VendaCarteira, keyed by Id_vc. The Cap, Obra, Parcela and
    /// ProcPag rows point back to it through their Idvc/idvc columns.
    /// </summary>
    [Table("VendaCarteira")]
    [DataContract]
    public class VendaCarteira : IEquatable<IVendaCarteira>, IVendaCarteira
    {
        #region Properties
        /// <summary>
        /// Key column; it is hashed like every other field, so equality still compares all fields.
        /// </summary>
        [Key]
        [DataMember(Name = "Id_vc")]
        public System.Int32 Id_vc { get; set; }
        [DataMember(Name = "Anexos_vc")]
        public System.Nullable<System.Byte> Anexos_vc { get; set; }
        [DataMember(Name = "StatusContrato_vc")]
        public System.Byte StatusContrato_vc { get; set; }
        [DataMember(Name = "NumeroContrato_vc")]
        public System.String NumeroContrato_vc { get; set; }
        [DataMember(Name = "Descricao_vc")]
        public System.String Descricao_vc { get; set; }
        [DataMember(Name = "Empresa_vc")]
        public System.Int16 Empresa_vc { get; set; }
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
        /// Null until the sale is approved; the disapproval pair below follows the same pattern.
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
        /// Produto_vc is hashed out of declaration order. The order affects only the hash value,
        /// but a class implementing IVendaCarteiraParcela-style equality against this one must hash
        /// in this exact order to compare equal.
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
        /// Null or non-IVendaCarteira arguments compare false.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendaCarteira);

        public bool Equals(IVendaCarteira other)
        {
            if (other == null)
            {
                return false;
            }

            // Equality holds exactly when the hashes match, so hash collisions count as equal and
            // mutating any field changes the result.
            return GetHashCode() == other.GetHashCode();
        }
    }
}
