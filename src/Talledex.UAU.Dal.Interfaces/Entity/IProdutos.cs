/*
 * Maps rows of the PrdSrv table, not a table named after the interface, keyed by NumProd_psc.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dapper;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("PrdSrv")]
    public interface IProdutos : IDataBase
    {
        [Key]
        int NumProd_psc { get; set; }
        string Descricao_psc { get; set; }
        string Unidade_psc { get; set; }
    }
}
