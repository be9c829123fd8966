/*
 * Describes a UnidadePer row over IDataBase, identified by the three [Key] members company,
 * product and number, with work, quantity, sold flag, code, price and fraction values, forty-five
 * free text columns, position integers and optional dates; most numeric fields beyond the key are
 * nullable.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("UnidadePer")]
    public interface IUnidadePer : IDataBase
    {
        /// <summary>
        /// Three members are marked [Key], so a row is found only by the combination of
        /// Empresa_unid, Prod_unid and NumPer_unid, not by any one of them alone.
        /// </summary>
        [Key]
        short Empresa_unid { get; set; }
        [Key]
        int Prod_unid { get; set; }
        [Key]
        int NumPer_unid { get; set; }
        string Obra_unid { get; set; }
        /// <summary>
        /// Nullable decimal, so an unset quantity is null rather than zero; the same holds for
        /// PorcentPr_Unid, ValPreco_unid, FracaoIdeal_unid and PorcentComissao_unid.
        /// </summary>
        decimal? Qtde_unid { get; set; }
        /// <summary>
        /// A non-nullable byte, so it always has a value and reads as 0 when unset, unlike the
        /// nullable fields around it.
        /// </summary>
        byte Vendido_unid { get; set; }
        string Codigo_Unid { get; set; }
        decimal? PorcentPr_Unid { get; set; }
        /// <summary>
        /// C1_unid through C45_unid are forty-five string columns with no typing beyond string,
        /// numbered consecutively.
        /// </summary>
        string C1_unid { get; set; }
        string C2_unid { get; set; }
        string C3_unid { get; set; }
        string C4_unid { get; set; }
        string C5_unid { get; set; }
        string C6_unid { get; set; }
        string C7_unid { get; set; }
        string C8_unid { get; set; }
        string C9_unid { get; set; }
        string C10_unid { get; set; }
        string C11_unid { get; set; }
        string C12_unid { get; set; }
        string C13_unid { get; set; }
        string C14_unid { get; set; }
        string C15_unid { get; set; }
        string C16_unid { get; set; }
        string C17_unid { get; set; }
        string C18_unid { get; set; }
        string C19_unid { get; set; }
        string C20_unid { get; set; }
        string C21_unid { get; set; }
        string C22_unid { get; set; }
        string C23_unid { get; set; }
        string C24_unid { get; set; }
        string C25_unid { get; set; }
        string C26_unid { get; set; }
        string C27_unid { get; set; }
        string C28_unid { get; set; }
        string C29_unid { get; set; }
        string C30_unid { get; set; }
        string C31_unid { get; set; }
        string C32_unid { get; set; }
        string C33_unid { get; set; }
        string C34_unid { get; set; }
        string C35_unid { get; set; }
        string C36_unid { get; set; }
        string C37_unid { get; set; }
        string C38_unid { get; set; }
        string C39_unid { get; set; }
        string C40_unid { get; set; }
        string C41_unid { get; set; }
        string C42_unid { get; set; }
        string C43_unid { get; set; }
        string C44_unid { get; set; }
        string C45_unid { get; set; }
        byte? anexos_unid { get; set; }
        string Identificador_unid { get; set; }
        string UsrCad_unid { get; set; }
        DateTime DataCad_unid { get; set; }
        decimal? ValPreco_unid { get; set; }
        /// <summary>
        /// Two fraction properties exist, FracaoIdeal_unid and FracaoIdealDecimal_unid, both
        /// decimal?, and they are stored as separate columns.
        /// </summary>
        decimal? FracaoIdeal_unid { get; set; }
        int? NumObe_unid { get; set; }
        /// <summary>
        /// Nullable ints for top and left positions.
        /// </summary>
        int? ObjEspelhoTop_unid { get; set; }
        int? ObjEspelhoLeft_unid { get; set; }
        decimal? PorcentComissao_unid { get; set; }
        string CodTipProd_unid { get; set; }
        int? NumCategStatus_unid { get; set; }
        decimal? FracaoIdealDecimal_unid { get; set; }
        /// <summary>
        /// Both dates are nullable, so a unit without key delivery or revenue recognition keeps
        /// null here.
        /// </summary>
        DateTime? DataEntregaChaves_unid { get; set; }
        DateTime? DataReconhecimentoReceitaMapa_unid { get; set; }
        /// <summary>
        /// A nullable bool, so it has three states: true, false and unset.
        /// </summary>
        bool? UnidadeVendidaDacao_unid { get; set; }
    }
}
