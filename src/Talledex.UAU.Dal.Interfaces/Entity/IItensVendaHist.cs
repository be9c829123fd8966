/*
 * Declares the row shape for table ItensVendaHist through IDataBase; six key-marked properties
 * together form a composite key, so a row is identified only when all six are known.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ItensVendaHist")]
    public interface IItensVendaHist : IDataBase
    {
        [Key]
        short Empresa_Itvh { get; set; }
        [Key]
        string Obra_Itvh { get; set; }
        [Key]
        int NumVend_Itvh { get; set; }
        [Key]
        int NumVhist_Itvh { get; set; }
        [Key]
        int NumProdPsc_itvh { get; set; }
        [Key]
        int CodPerson_Itvh { get; set; }
        /// <summary>
        /// The first three value columns are nullable and can hold no value; the five after them
        /// are value types that always hold one.
        /// </summary>
        decimal? ValProd_Itvh { get; set; }
        decimal? QtdeProd_Itvh { get; set; }
        int? Contrato_Itvh { get; set; }
        string Item_Itvh { get; set; }
        decimal ValComissaoDir_Itvh { get; set; }
        decimal PorcentComissao_itvh { get; set; }
        decimal PorcentItem_itvh { get; set; }
        byte UnicoItemDimob_itvh { get; set; }
    }
}
