/*
 * Maps ItensVenda rows identified by a composite key of company, sale number, obra, product and
 * CodPerson.
 */
using Talledex.UAU.Dal.Dapper.Attributes;



namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ItensVenda")]
    public interface IItensVenda : IDataBase
    {
        /// <summary>
        /// Five properties are marked Key, so a row is found only by all five values together.
        /// </summary>
        [Key]
        short Empresa_itv { get; set; }

        [Key]
        int NumVend_Itv { get; set; }

        [Key]
        string Obra_Itv { get; set; }

        [Key]
        int Produto_Itv { get; set; }

        [Key]
        int CodPerson_Itv { get; set; }

        decimal PrecoProc_Itv { get; set; }

        /// <summary>
        /// Qtde_Itv is an int, so fractional quantities cannot be stored here.
        /// </summary>
        int Qtde_Itv { get; set; }

        int Contrato_Itv { get; set; }

        string Item_Itv { get; set; }

        decimal ValComissaoDir_Itv { get; set; }

        decimal PorcentComissao_itv { get; set; }

        decimal PorcentItem_itv { get; set; }
        /// <summary>
        /// UnicoItemDimob_itv is a byte.
        /// </summary>
        byte UnicoItemDimob_itv { get; set; }
    }
}
