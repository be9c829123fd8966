/*
 * Maps the DistribuicaoLucroComposicao table, keyed by a database-generated Id_dlc, with Iddl_dlc
 * a nullable int of the same type as Id_dl.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("DistribuicaoLucroComposicao")]
    public interface IDistribuicaoLucroComposicao : IDataBase
    {
        [Key]
        int Id_dlc { get; set; }
        int? Iddl_dlc { get; set; }
        byte TipoValor_dlc { get; set; }
        byte Composicao_dlc { get; set; }
        byte? TipoComposicao_dlc { get; set; }
        string Descricao_dlc { get; set; }        
        /// <summary>
        /// EmpresaBanco_dlc, Banco_dlc and Conta_dlc are all nullable, so a row need not name any
        /// of them.
        /// </summary>
        short? EmpresaBanco_dlc { get; set; }
        short? Banco_dlc { get; set; }
        string Conta_dlc { get; set; }

    }
}
