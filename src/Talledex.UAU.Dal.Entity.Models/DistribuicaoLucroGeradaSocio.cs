/*
 * Maps one row of the DistribuicaoLucroGeradaSocio table, identified only by the Key column
 * Id_dlgs, with many amounts, percentages, flags and reference strings per row. Every decimal is
 * non-nullable and starts at 0 on a new instance. The columns Iddlg_dlgs, CodPes_dlgs,
 * Empresa_dlgs, Produto_dlgs and Contrato_dlgs are nullable. No member computes one amount from
 * another: values such as ValorReceitaLiq_dlgs and ValorDespesaLiq_dlgs are stored as assigned,
 * not derived here.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Runtime.Serialization;

using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Talledex.UAU.Dal.Dapper.Attributes.Table("DistribuicaoLucroGeradaSocio")]
    [DataContract]
    public class DistribuicaoLucroGeradaSocio : IEquatable<IDistribuicaoLucroGeradaSocio>, IDistribuicaoLucroGeradaSocio
    {
        [Talledex.UAU.Dal.Dapper.Attributes.Key]
        [DataMember(Name = "Id_dlgs")]
        public int Id_dlgs { get; set; }

        [DataMember(Name = "Iddlg_dlgs")]
        public int? Iddlg_dlgs { get; set; }

        [DataMember(Name = "CodPes_dlgs")]
        public int? CodPes_dlgs { get; set; }

        [DataMember(Name = "Empresa_dlgs")]
        public Int16? Empresa_dlgs { get; set; }

        /// <summary>
        /// A plain bool, so it always holds true or false, and a new instance starts as false.
        /// </summary>
        [DataMember(Name = "GeraProcesso_dlgs")]
        public bool GeraProcesso_dlgs { get; set; }

        [DataMember(Name = "ValorReceita_dlgs")]
        public decimal ValorReceita_dlgs { get; set; }

        [DataMember(Name = "PercReceita_dlgs")]
        public decimal PercReceita_dlgs { get; set; }

        [DataMember(Name = "ValorReceitaLiq_dlgs")]
        public decimal ValorReceitaLiq_dlgs { get; set; }

        [DataMember(Name = "ValorDespesa_dlgs")]
        public decimal ValorDespesa_dlgs { get; set; }

        [DataMember(Name = "PercDespesa_dlgs")]
        public decimal PercDespesa_dlgs { get; set; }

        [DataMember(Name = "ValorDespesaLiq_dlgs")]
        public decimal ValorDespesaLiq_dlgs { get; set; }

        /// <summary>
        /// TipoPgto_dlgs and StatusPgto_dlgs are raw bytes with no enum or range check in this
        /// class, so any value from 0 to 255 can be assigned.
        /// </summary>
        [DataMember(Name = "TipoPgto_dlgs")]
        public byte TipoPgto_dlgs { get; set; }

        [DataMember(Name = "StatusPgto_dlgs")]
        public byte StatusPgto_dlgs { get; set; }

        [DataMember(Name = "ObraCreditoTranfBco_dlgs")]
        public string ObraCreditoTranfBco_dlgs { get; set; }

        [DataMember(Name = "CapCredito_dlgs")]
        public string CapCredito_dlgs { get; set; }

        [DataMember(Name = "ValorDespesaSocio_dlgs")]
        public decimal ValorDespesaSocio_dlgs { get; set; }

        [DataMember(Name = "ObraInsumo_dlgs")]
        public string ObraInsumo_dlgs { get; set; }

        [DataMember(Name = "ItemProcesso_dlgs")]
        public string ItemProcesso_dlgs { get; set; }

        [DataMember(Name = "InsumoPlanejado_dlgs")]
        public string InsumoPlanejado_dlgs { get; set; }

        [DataMember(Name = "Produto_dlgs")]
        public int? Produto_dlgs { get; set; }

        [DataMember(Name = "Contrato_dlgs")]
        public int? Contrato_dlgs { get; set; }

        [DataMember(Name = "Item_dlgs")]
        public string Item_dlgs { get; set; }

        [DataMember(Name = "Comp_dlgs")]
        public string Comp_dlgs { get; set; }

        public override int GetHashCode() => HashCode.Start.Hash(Id_dlgs);
        public override bool Equals(object obj) => Equals(obj as IDistribuicaoLucroGeradaSocio);
        /// <summary>
        /// Compares only Id_dlgs. For example, two instances with Id_dlgs 12 and ValorDespesa_dlgs
        /// of 100 and 250 are equal and hash equally.
        /// </summary>
        public bool Equals(IDistribuicaoLucroGeradaSocio other)
        {
            if (other == null)
                return false;

            return Id_dlgs == other.Id_dlgs;
        }
    }
}
