/*
 * Maps one row of the VendaCarteiraProcPag table to a data-contract class of seventeen public
 * properties keyed by Id_vcproc. They mix required integers with optional process number, supplier
 * code, amount and payment date. Equals(object) casts to the interface and delegates to the typed
 * Equals, which compares every field GetHashCode hashes, so identity is by full value rather than
 * by key alone.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendaCarteiraProcPag")]
    [DataContract]
    public class VendaCarteiraProcPag : IEquatable<IVendaCarteiraProcPag>, IVendaCarteiraProcPag
    {
        #region Properties

        [Key]
        [DataMember(Name = "Id_vcproc")]
        public int Id_vcproc { get; set; }

        [DataMember(Name = "Empresa_vcproc")]
        public short Empresa_vcproc { get; set; }

        [DataMember(Name = "Obra_vcproc")]
        public string Obra_vcproc { get; set; }

        /// <summary>
        /// NumProc_vcproc and CodForn_vcproc are nullable ints, while Produto_vcproc and
        /// Contrato_vcproc below are plain ints. The first pair can be null, and the second pair
        /// defaults to 0 when unset.
        /// </summary>
        [DataMember(Name = "NumProc_vcproc")]
        public int? NumProc_vcproc { get; set; }

        [DataMember(Name = "Idvc_vcproc")]
        public int Idvc_vcproc { get; set; }

        [DataMember(Name = "InsumoPlanejado_vcproc")]
        public string InsumoPlanejado_vcproc { get; set; }

        [DataMember(Name = "ItemProcesso_vcproc")]
        public string ItemProcesso_vcproc { get; set; }

        [DataMember(Name = "CodForn_vcproc")]
        public int? CodForn_vcproc { get; set; }

        /// <summary>
        /// Valor_vcproc is compared with decimal ==, so 100.0m equals 100.00m, while null differs
        /// from 0m.
        /// </summary>
        [DataMember(Name = "Valor_vcproc")]
        public decimal? Valor_vcproc { get; set; }

        /// <summary>
        /// DataProcPag_vcproc may be null, unlike DataCad_vcproc, which is a non-nullable DateTime
        /// defaulting to DateTime.MinValue.
        /// </summary>
        [DataMember(Name = "DataProcPag_vcproc")]
        public DateTime? DataProcPag_vcproc { get; set; }

        [DataMember(Name = "Produto_vcproc")]
        public int Produto_vcproc { get; set; }

        [DataMember(Name = "Contrato_vcproc")]
        public int Contrato_vcproc { get; set; }

        [DataMember(Name = "Item_vcproc")]
        public string Item_vcproc { get; set; }

        [DataMember(Name = "Comp_vcproc")]
        public string Comp_vcproc { get; set; }

        [DataMember(Name = "Descricao_vcproc")]
        public string Descricao_vcproc { get; set; }

        [DataMember(Name = "UsrCad_vcproc")]
        public string UsrCad_vcproc { get; set; }

        [DataMember(Name = "DataCad_vcproc")]
        public DateTime DataCad_vcproc { get; set; }
        #endregion

        /// <summary>
        /// Every property is hashed in declaration order; a new column must be added here and to
        /// Equals or equality will skip it.
        /// </summary>
        public override int GetHashCode() => HashCode.Start
            .Hash(Id_vcproc)
            .Hash(Empresa_vcproc)
            .Hash(Obra_vcproc)
            .Hash(NumProc_vcproc)
            .Hash(Idvc_vcproc)
            .Hash(InsumoPlanejado_vcproc)
            .Hash(ItemProcesso_vcproc)
            .Hash(CodForn_vcproc)
            .Hash(Valor_vcproc)
            .Hash(DataProcPag_vcproc)
            .Hash(Produto_vcproc)
            .Hash(Contrato_vcproc)
            .Hash(Item_vcproc)
            .Hash(Comp_vcproc)
            .Hash(Descricao_vcproc)
            .Hash(UsrCad_vcproc)
            .Hash(DataCad_vcproc);



        /// <summary>
        /// The as cast turns a null argument, or any object not implementing the interface, into
        /// null before the typed Equals runs. Other implementers of the interface are compared by
        /// value.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IVendaCarteiraProcPag);

        /// <summary>
        /// Null or a non-IVendaCarteiraProcPag argument compares false; otherwise every hashed
        /// field is compared.
        /// </summary>
        public bool Equals(IVendaCarteiraProcPag other)
        {
            // Comparing an interface-typed variable with null is a reference check, so a null
            // argument returns false before any property is read.
            if (other == null)
            {
                return false;
            }

            // The string fields use ordinal, case-sensitive ==, so item codes differing only in
            // letter case make two records unequal. The chain stops at the first field that
            // differs.
            return Id_vcproc == other.Id_vcproc
                && Empresa_vcproc == other.Empresa_vcproc
                && Obra_vcproc == other.Obra_vcproc
                && NumProc_vcproc == other.NumProc_vcproc
                && Idvc_vcproc == other.Idvc_vcproc
                && InsumoPlanejado_vcproc == other.InsumoPlanejado_vcproc
                && ItemProcesso_vcproc == other.ItemProcesso_vcproc
                && CodForn_vcproc == other.CodForn_vcproc
                && Valor_vcproc == other.Valor_vcproc
                && DataProcPag_vcproc == other.DataProcPag_vcproc
                && Produto_vcproc == other.Produto_vcproc
                && Contrato_vcproc == other.Contrato_vcproc
                && Item_vcproc == other.Item_vcproc
                && Comp_vcproc == other.Comp_vcproc
                && Descricao_vcproc == other.Descricao_vcproc
                && UsrCad_vcproc == other.UsrCad_vcproc
                && DataCad_vcproc == other.DataCad_vcproc;
        }
    }
}
