/*
 * Maps FormaPagamentoEletronico rows, identified by the long Num_fpe.
 */
using Talledex.UAU.Dal.Dapper.Attributes;



namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("FormaPagamentoEletronico")]
    public interface IFormaPagamentoEletronico : IDataBase
    {
        [Key]
        long Num_fpe { get; set; }

        int NumBanco_fpe { get; set; }

        string CodForma_fpe { get; set; }

        string DescricaoForma_fpe { get; set; }

        /// <summary>
        /// AtInat_fpe is a bool here, while other entities here store their AtInat columns as byte
        /// or int.
        /// </summary>
        bool AtInat_fpe { get; set; }
    }
}
