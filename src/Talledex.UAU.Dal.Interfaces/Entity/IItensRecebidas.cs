/*
 * Maps ItensRecebidas rows; no property is marked as a key.
 */
using Talledex.UAU.Dal.Dapper.Attributes;



namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ItensRecebidas")]
    public interface IItensRecebidas : IDataBase
    {
        short Empresa_itr { get; set; }

        int NumVend_Itr { get; set; }

        string Obra_Itr { get; set; }

        int Produto_Itr { get; set; }

        int CodPerson_Itr { get; set; }

        /// <summary>
        /// PrecoProc_Itr, Qtde_Itr and Contrato_Itr are nullable, and Qtde_Itr is a decimal. In
        /// ItensVenda the same columns are non-nullable and Qtde_Itv is an int, so copying between
        /// the two must handle nulls and fractional quantities.
        /// </summary>
        decimal? PrecoProc_Itr { get; set; }

        decimal? Qtde_Itr { get; set; }

        int? Contrato_Itr { get; set; }

        string Item_Itr { get; set; }

        decimal ValComissaoDir_itr { get; set; }

        decimal PorcentComissao_itr { get; set; }

        decimal PorcentItem_itr {  get; set; }

        /// <summary>
        /// UnicoItemDimob_itr is a byte.
        /// </summary>
        byte UnicoItemDimob_itr { get; set; }
    }
}
